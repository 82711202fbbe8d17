' Builds the ASP.NET control tree for the MRD release-patient page, on top of the base class
' Global.MRD_MRDReleasePatient, which supplies the page fields these builders fill.
' FrameworkInitialize calls __BuildControlTree, which emits the head and then the form; each
' builder creates one control, sets its properties and adds it to its parent, so the markup order
' follows the call order. The form holds a ScriptManager, a progress overlay, a search box and an
' UpdatePanel. That panel wraps the grdBlockPatientList grid, whose six template columns show one
' row per data item, plus the Release and Close buttons. When the grid is data-bound, per-control
' DataBinding handlers copy the named row columns into labels and hidden inputs. The constructor
' loads the string resource and file dependencies once into shared fields, and every later
' instance reuses them.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Marks the class as belonging to the page's global scope so ASP.NET resolves it as the page
    ''' type for MRDReleasePatient.aspx; IRequiresSessionState gives every request to this page
    ''' read-write session access.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class mrd_mrdreleasepatient_aspx
        Inherits Global.MRD_MRDReleasePatient
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Guards the once-per-AppDomain setup in the constructor; it is shared, so only the first
        ''' instance ever reads the resource and builds the dependency list.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's literal markup text; CreateResourceBasedLiteralControl slices this by
        ''' offset and length, so it must be set before the tree is built.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the files this page depends on; it is attached to each instance in
        ''' FrameworkInitialize so edits to either file make ASP.NET rebuild the page.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Must match the page's real location because relative URLs and the dependency list
            ' below are resolved against this path.
            Me.AppRelativeVirtualPath = "~/MRD/MRDReleasePatient.aspx"
            If Not __initialized Then
                ' Reads the embedded literal text once; later instances reuse the shared copy
                ' through SetStringResourcePointer.
                __stringResource = Me.ReadStringResource()
                ' Dim x(1) declares an upper bound of 1, giving exactly two slots: one for the
                ' markup file and one for the code-behind.
                Dim dependencies(1) As String
                dependencies(0) = "~/MRD/MRDReleasePatient.aspx"
                dependencies(1) = "~/MRD/MRDReleasePatient.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set last, so a failure in the reads above leaves the flag False and the next
                ' instance retries the setup.
                __initialized = True
            End If
            ' Sits outside the once-only block, so every request applies this ScriptTimeout value
            ' (in seconds) to the server object.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based wiring of Page_Load and similar methods, so page
        ''' event handlers only run if they are attached explicitly, for example through Handles
        ''' clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlTitle
            Dim pageTitle As New HtmlTitle()
            Dim parser As IParserAccessor = pageTitle
            ' The title text keeps its trailing spaces because it is added as a literal child
            ' rather than trimmed.
            parser.AddParsedSubObject(New LiteralControl("MRD-Block Patient  "))
            Return pageTitle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            ' The rel attribute is set through IAttributeAccessor because HtmlLink has no typed
            ' property for it; without it browsers would not apply the sheet.
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            ' The tag name "head" is passed so the control renders as a real head element, which
            ' lets the title and links below sit in it.
            Dim head As New HtmlHead("head")
            ' Stores the control in the page field so base-class code can reach it after the tree
            ' is built.
            Head1 = head
            head.ID = "Head1"
            Dim pageTitle As HtmlTitle = __BuildControl__control2()
            Dim jqueryLink, styleLink, recordLink As HtmlLink
            Dim parser As IParserAccessor = head
            ' Children are added in order: title, jQuery UI theme, then the two site sheets, so
            ' later stylesheets override earlier ones where rules clash.
            parser.AddParsedSubObject(pageTitle)
            jqueryLink = __BuildControl__control3()
            parser.AddParsedSubObject(jqueryLink)
            styleLink = __BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control5()
            parser.AddParsedSubObject(recordLink)
            ' Offset and length into the shared string resource. The three resource chunks on this
            ' page are contiguous: 0+1568 = 1568, 1568+157 = 1725, and 1725+311 = 2036.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1568, True))
            Return head
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ' A ScriptManager must exist on the page, and come before any UpdatePanel or
            ' UpdateProgress, for partial postbacks to work; the form adds it first for this
            ' reason.
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' Builds the progress template's content as one literal; UpdateProgress shows it while
            ' an async postback is running and hides it otherwise.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim progress As New UpdateProgress()
            updateProgress1 = progress
            ' With no AssociatedUpdatePanelID set, this progress overlay reacts to async postbacks
            ' from any UpdatePanel on the page.
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control6))
            progress.ID = "updateProgress1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblSearch() As HtmlGenericControl
            ' A generic label element is used, so it is a server control with an ID but has no
            ' for-target tied to the search box.
            Dim searchLabel As New HtmlGenericControl("label")
            lblSearch = searchLabel
            searchLabel.ID = "lblSearch"
            CType(searchLabel, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = searchLabel
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Search" & vbCrLf & "                    "))
            Return searchLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearch() As HtmlInputText
            Dim searchBox As New HtmlInputText()
            txtSearch = searchBox
            ' Name and ID are both "txtSearch"; because it sits in the form and not in a naming
            ' container, the posted field name stays "txtSearch".
            searchBox.Name = "txtSearch"
            CType(searchBox, IAttributeAccessor).SetAttribute("type", "text")
            searchBox.ID = "txtSearch"
            CType(searchBox, IAttributeAccessor).SetAttribute("style", "margin-top: 3px; width: 20%")
            Return searchBox
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
            ' Header cells get the TableHead class; the row and pager classes below are applied
            ' the same way through TableItemStyle.
            __ctrl.CssClass = "TableHead"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "TableRow FS11 RwData"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As PagerSettings)
            ' Pager sits below the rows, but only matters when paging is on; the grid builder sets
            ' AllowPaging to False.
            __ctrl.Position = PagerPosition.Bottom
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As Label
            Dim slnoLabel As New Label()
            ' TemplateControl and ApplyStyleSheetSkin tie the label to this page so theme skins
            ' and relative paths resolve against it.
            slnoLabel.TemplateControl = Me
            slnoLabel.ApplyStyleSheetSkin(Me)
            slnoLabel.ID = "lblSlno"
            ' Text is filled only during data binding; a label in a row that was never bound keeps
            ' an empty Text.
            AddHandler slnoLabel.DataBinding, AddressOf __DataBinding__control15
            Return slnoLabel
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            ' The label's BindingContainer is the GridViewRow, which implements IDataItemContainer
            ' and exposes the row's index and data item.
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' DataItemIndex is zero-based across the data source, so the first bound row shows
            ' "1", the second "2", and so on.
            target.Text = Convert.ToString(container.DataItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Control)
            Dim slnoLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            slnoLabel = __BuildControl__control15()
            parser.AddParsedSubObject(slnoLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "Rowheight"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As TemplateField
            Dim field As New TemplateField()
            ' The Nothing extractor means this column only displays data; no values are read back
            ' from it for two-way binding.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control14), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Sl#"
            ' Column widths are percentages of the grid width (itself 98% of the container):
            ' serial 2, date 8, starting ID 5, ending ID 8, outlet 8, mark 5.
            field.HeaderStyle.Width = New Unit(2.0R, UnitType.Percentage)
            field.HeaderStyle.Font.Bold = True
            ' Applies the Rowheight class to the item cells of the serial column only.
            __BuildControl__control16(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As Label
            Dim dateLabel As New Label()
            dateLabel.TemplateControl = Me
            dateLabel.ApplyStyleSheetSkin(Me)
            dateLabel.ID = "lblBPDDate"
            AddHandler dateLabel.DataBinding, AddressOf __DataBinding__control19
            Return dateLabel
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            ' DataItem is typed Object, so the column lookup below is late-bound and needs Option
            ' Strict Off; it fails at run time if the bound row type has no default indexer taking
            ' a column name.
            Dim dataItem As Object = container.DataItem
            ' VB Format renders the value as a two-digit day, two-digit month and four-digit year,
            ' separated by slashes; this only applies date formatting if BPD_DATE holds a date.
            target.Text = Convert.ToString(Format(dataItem("BPD_DATE"), "dd/MM/yyyy"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            ' The hidden field carries the row's BLK_NO to the browser and back on postback, so
            ' server code can tell which block each row is without showing it.
            hidden.ID = "hidBLKNO"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control20
            Return hidden
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            ' Convert.ToString turns a DBNull in BLK_NO into an empty string instead of throwing,
            ' and the same holds for the other string columns below.
            target.Value = Convert.ToString(dataItem("BLK_NO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim dateLabel As Label
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            ' The date label and the BLK_NO hidden input share one cell, so they are reached
            ' through the same row when the page is posted back.
            dateLabel = __BuildControl__control19()
            parser.AddParsedSubObject(dateLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden = __BuildControl__control20()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control18), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Date"
            field.HeaderStyle.Width = New Unit(8.0R, UnitType.Percentage)
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As Label
            Dim fromLabel As New Label()
            fromLabel.TemplateControl = Me
            fromLabel.ApplyStyleSheetSkin(Me)
            fromLabel.ID = "lblBPCFrom"
            AddHandler fromLabel.DataBinding, AddressOf __DataBinding__control23
            Return fromLabel
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            target.Text = Convert.ToString(dataItem("BPC_FROM"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As Control)
            Dim fromLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            fromLabel = __BuildControl__control23()
            parser.AddParsedSubObject(fromLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control22), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            ' The header keeps to one line while long item values may wrap inside the narrow 5%
            ' column.
            field.HeaderStyle.Wrap = False
            field.ItemStyle.Wrap = True
            field.HeaderText = "Starting Patient ID"
            field.HeaderStyle.Width = New Unit(5.0R, UnitType.Percentage)
            field.HeaderStyle.Font.Bold = True
            ' Starting and ending IDs are shown bold in the item cells, which sets them apart from
            ' the other data columns.
            field.ItemStyle.Font.Bold = True
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As Label
            Dim toLabel As New Label()
            toLabel.TemplateControl = Me
            toLabel.ApplyStyleSheetSkin(Me)
            toLabel.ID = "lblBPCTo"
            AddHandler toLabel.DataBinding, AddressOf __DataBinding__control26
            Return toLabel
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            target.Text = Convert.ToString(dataItem("BPC_TO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As Control)
            Dim toLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            toLabel = __BuildControl__control26()
            parser.AddParsedSubObject(toLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control25), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Ending Patient ID"
            field.HeaderStyle.Width = New Unit(8.0R, UnitType.Percentage)
            field.HeaderStyle.Font.Bold = True
            field.ItemStyle.Font.Bold = True
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As Label
            Dim outletLabel As New Label()
            outletLabel.TemplateControl = Me
            outletLabel.ApplyStyleSheetSkin(Me)
            outletLabel.ID = "lblOutlet"
            AddHandler outletLabel.DataBinding, AddressOf __DataBinding__control29
            Return outletLabel
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            ' The outlet column shows the description from OUC_DESC, while the hidden field in the
            ' same cell holds the matching OU_CODE.
            target.Text = Convert.ToString(dataItem("OUC_DESC"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hiOutletCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control30
            Return hidden
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            ' Postback code reads this value to get the outlet code of a row, since the label only
            ' holds display text.
            target.Value = Convert.ToString(dataItem("OU_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As Control)
            Dim outletLabel As Label
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            outletLabel = __BuildControl__control29()
            parser.AddParsedSubObject(outletLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden = __BuildControl__control30()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control28), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = "Outlet"
            field.HeaderStyle.Width = New Unit(8.0R, UnitType.Percentage)
            field.HeaderStyle.Font.Bold = True
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The select-all box is plain HTML, not a server control, so server code cannot read
            ' its state; any select-all behaviour happens in the browser.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <input type=""checkbox"" id=""chkSelectAll"" />" & vbCrLf & "                                        Mark" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputCheckBox
            ' The per-row checkbox has no DataBinding handler: it always starts unchecked and its
            ' state only comes from what the user posts back.
            Dim releaseBox As New HtmlInputCheckBox()
            releaseBox.TemplateControl = Me
            ' Each row is its own naming container, so every row's "chkRelease" gets a unique
            ' client ID while keeping the same server ID for FindControl.
            releaseBox.ID = "chkRelease"
            CType(releaseBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            Return releaseBox
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As Control)
            Dim releaseBox As HtmlInputCheckBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            releaseBox = __BuildControl__control34()
            parser.AddParsedSubObject(releaseBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control36(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "hidecolum"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As TemplateField
            Dim field As New TemplateField()
            ' This is the only column with a HeaderTemplate; it replaces the header text, which is
            ' why HeaderText is empty.
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control32))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control33), Nothing)
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderText = ""
            field.HeaderStyle.Width = New Unit(5.0R, UnitType.Percentage)
            field.HeaderStyle.Font.Bold = True
            ' Item and header cells of the mark column both get the hidecolum class, so any rule
            ' for that class styles the whole column together.
            __BuildControl__control35(field.ItemStyle)
            __BuildControl__control36(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As DataControlFieldCollection)
            ' Columns are added in display order, so the order of these Add calls is the
            ' left-to-right order of the grid.
            Dim slnoField As TemplateField = __BuildControl__control13()
            __ctrl.Add(slnoField)
            Dim dateField As TemplateField = __BuildControl__control17()
            __ctrl.Add(dateField)
            Dim fromField As TemplateField = __BuildControl__control21()
            __ctrl.Add(fromField)
            Dim toField As TemplateField = __BuildControl__control24()
            __ctrl.Add(toField)
            Dim outletField As TemplateField = __BuildControl__control27()
            __ctrl.Add(outletField)
            Dim markField As TemplateField = __BuildControl__control31()
            __ctrl.Add(markField)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As TableItemStyle)
            ' The selected row gets a light background colour; this only shows when server code
            ' sets SelectedIndex.
            __ctrl.BackColor = System.Drawing.Color.AliceBlue
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdBlockPatientList() As GridView
            Dim grid As New GridView()
            grdBlockPatientList = grid
            grid.TemplateControl = Me
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdBlockPatientList"
            ' With paging off, all bound rows render at once; the page size and pager settings
            ' stay configured but do not show.
            grid.AllowPaging = False
            grid.PagerSettings.Mode = PagerButtons.NumericFirstLast
            grid.PageSize = 14
            grid.CssClass = "TableRow FS11 TableDataHover gridCenter"
            ' Header row still renders when the data source is empty, so the column titles and the
            ' select-all box stay visible with no rows.
            grid.ShowHeaderWhenEmpty = True
            grid.BorderWidth = New Unit(0.0R, UnitType.Pixel)
            grid.Width = New Unit(98.0R, UnitType.Percentage)
            ' Automatic columns are off, so only the six template columns appear, and the data
            ' source only needs the columns they read.
            grid.AutoGenerateColumns = False
            grid.CellSpacing = 0
            grid.CellPadding = 2
            ' View state is enabled so the rendered rows survive postbacks and can be read back
            ' without binding again.
            grid.ViewStateMode = ViewStateMode.Enabled
            grid.BorderStyle = BorderStyle.None
            __BuildControl__control8(grid.HeaderStyle)
            __BuildControl__control9(grid.RowStyle)
            __BuildControl__control10(grid.PagerStyle)
            __BuildControl__control11(grid.PagerSettings)
            ' Column definitions are added after the styles; all of it is set before the grid
            ' joins the tree, so it is in place before any data binding.
            __BuildControl__control12(grid.Columns)
            __BuildControl__control37(grid.SelectedRowStyle)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim saveButton As New Button()
            ' Stores the button in the page field so a Click handler in the base class can be
            ' attached and reached.
            btSave = saveButton
            saveButton.TemplateControl = Me
            saveButton.ApplyStyleSheetSkin(Me)
            saveButton.ID = "btSave"
            saveButton.CssClass = "NewButton"
            saveButton.Text = "Release [Alt+S]"
            ' Uses the lowercase-insensitive "Style" attribute key, which renders as an inline
            ' style next to the CssClass.
            CType(saveButton, IAttributeAccessor).SetAttribute("Style", "margin-right: 4px;height:30px; min-width: 100px")
            ' False renders a type="button" input that posts back through script, so pressing
            ' Enter in the search box does not submit through this button.
            saveButton.UseSubmitBehavior = False
            Return saveButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtClose() As Button
            Dim closeButton As New Button()
            btClose = closeButton
            closeButton.TemplateControl = Me
            closeButton.ApplyStyleSheetSkin(Me)
            closeButton.ID = "btClose"
            closeButton.CssClass = "NewButton"
            closeButton.Text = "Close [Alt+O]"
            CType(closeButton, IAttributeAccessor).SetAttribute("Style", "height:30px; min-width: 100px")
            ' Like the Release button, Close posts back through script; it has no async trigger,
            ' so inside the UpdatePanel it still does a partial postback by default.
            closeButton.UseSubmitBehavior = False
            Return closeButton
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As Control)
            Dim grid As GridView
            Dim saveButton, closeButton As Button
            Dim parser As IParserAccessor = __ctrl
            ' The scrolling div with a fixed 470px height holds the grid, so long lists scroll
            ' inside it rather than growing the page.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divContent"" style=""margin-left: 0%; float: left; margin-top: 5px; width: 100%; overflow-y: auto; height: 470px;"">" & vbCrLf & "                        "))
            grid = __BuildControlgrdBlockPatientList()
            parser.AddParsedSubObject(grid)
            ' Second slice of the shared string resource, the literal markup between the grid and
            ' the Release button.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1568, 157, True))
            saveButton = __BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            closeButton = __BuildControlbtClose()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            ' ControlID is resolved within the UpdatePanel's naming scope, so it must match
            ' btSave's ID exactly for the Click to be routed as an async postback.
            trigger.ControlID = "btSave"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control38(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = __BuildControl__control39()
            __ctrl.Add(trigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            ' Content is built from a template, so the grid and buttons are created when the panel
            ' instantiates it, not by this method directly.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
            panel.ID = "UpdatePanel1"
            ' The triggers are set after the content template; the trigger only names btSave by
            ' ID, so it is matched when the panel resolves its triggers.
            __BuildControl__control38(panel.Triggers)
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim searchLabel As HtmlGenericControl
            Dim searchBox As HtmlInputText
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            ' Order matters here: the ScriptManager is added before the UpdateProgress and the
            ' UpdatePanel that depend on it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            progress = __BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            ' Third slice of the shared string resource, placed between the progress overlay and
            ' the search label.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1725, 311, True))
            searchLabel = __BuildControllblSearch()
            parser.AddParsedSubObject(searchLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            searchBox = __BuildControltxtSearch()
            parser.AddParsedSubObject(searchBox)
            ' The closing divs here end wrappers opened inside the resource text above, so the two
            ' must stay in step when the markup changes.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            "))
            panel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As mrd_mrdreleasepatient_aspx)
            ' Culture is set before any control is built, so culture-sensitive conversions during
            ' the build use it.
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            ' Emits the XHTML 1.0 Transitional doctype and the html element as plain text ahead of
            ' the server-side head.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControlHead1()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base setup runs first; the steps below rely on the page being initialized.
            MyBase.FrameworkInitialize()
            ' Points this instance at the shared resource read in the constructor; without it, the
            ' resource-based literals in the tree would have no text to read.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' Builds the whole tree synchronously, so every control and page field exists before
            ' Init and the later page events run.
            Me.__BuildControlTree(Me)
            ' Attaches the markup and code-behind file dependencies collected once in the
            ' constructor.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so reading the form, query string or cookies later
            ' throws if they hold markup-like input.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Fixed value identifying this page type; ASP.NET mixes it into view state checks, so
            ' changing it makes view state from pages already served fail to validate.
            Return -2054095023
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Adds no behaviour of its own; the base class runs the full page life cycle for the
            ' request.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
