' Stand-in for DevExpress.XtraBars.Ribbon: the ribbon is a plain TabControl with one tab per visible page, each
' holding a GroupBox of item controls per group; the application menu is a MenuStrip drop-down and the status
' bar a row of item controls. Called members only.
Imports System.ComponentModel
Imports DevExpress.XtraBars

Namespace DevExpress.XtraBars.Ribbon

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
        All = 7
    End Enum

    Public Enum RibbonMdiMergeStyle
        [Default] = 0
        OnlyWhenMaximized = 1
        Always = 2
        Never = 3
    End Enum

    Public Enum RibbonControlStyle
        [Default] = 0
        Office2007 = 1
        Office2010 = 2
        Office2013 = 3
    End Enum

    Public Enum RibbonQuickAccessToolbarLocation
        [Default] = 0
        Above = 1
        Below = 2
        Hidden = 3
    End Enum

    Public Class RibbonPageGroupEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub RibbonPageGroupEventHandler(sender As Object, e As RibbonPageGroupEventArgs)

    Public Class RibbonHitInfo
        Public Property Item As BarItem
    End Class

    Public Class RibbonCustomizationMenuEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' HitInfo has no setter and is set by no constructor, so it is always Nothing in this
        ''' stub; the real event arguments describe the element that was right-clicked.
        ''' </summary>
        Public ReadOnly Property HitInfo As RibbonHitInfo
        Public Property ShowCustomizationMenu As Boolean = True
    End Class

    Public Delegate Sub RibbonCustomizationMenuEventHandler(sender As Object, e As RibbonCustomizationMenuEventArgs)

    Public Class GalleryItem
        Public Property Caption As String = ""
        Public Property Hint As String = ""
        Public Property Tag As Object
        Public Property Image As Image
    End Class

    Public Class GalleryItemGroup
        Public Property Caption As String = ""
        Public ReadOnly Property Items As New List(Of GalleryItem)
    End Class

    Public Class GalleryItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As GalleryItem, gallery As Object)
            Me.Item = item : Me.Gallery = gallery
        End Sub
        Public ReadOnly Property Item As GalleryItem
        Public ReadOnly Property Gallery As Object
    End Class

    Public Delegate Sub GalleryItemClickEventHandler(sender As Object, e As GalleryItemClickEventArgs)

    ''' <summary>
    ''' Ribbon and StatusBar are only stored here: this form neither places nor paints them, whereas
    ''' DevExpress's RibbonForm draws the ribbon into its title bar.
    ''' </summary>
    Public Class RibbonForm
        Inherits DevExpress.XtraEditors.XtraForm

        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar
    End Class

    Public Class RibbonPage
        Private _text As String = ""
        Private _visible As Boolean = True
        Friend Ribbon As RibbonControl

        Public Sub New()
            Groups = New RibbonPageGroupCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public ReadOnly Property Groups As RibbonPageGroupCollection

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                If _text = If(value, "") Then Return
                _text = If(value, "") : Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value : Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Ribbon IsNot Nothing Then Ribbon.RebuildLater()
        End Sub
    End Class

    Public Class RibbonPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPage)
        Private ReadOnly _owner As RibbonControl

        Friend Sub New(owner As RibbonControl)
            _owner = owner
        End Sub

        Public Sub AddRange(pages() As RibbonPage)
            For Each p In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPage)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Ribbon = _owner
            _owner.RebuildLater()
        End Sub
    End Class

    Public Class RibbonPageGroup
        Private _text As String = ""
        Private _visible As Boolean = True
        Friend Page As RibbonPage
        Friend Box As GroupBox

        Public Event CaptionButtonClick As RibbonPageGroupEventHandler

        Public Sub New()
            AddHandler ItemLinks.Changed, Sub() Changed()
        End Sub

        Public Property Name As String = ""
        ''' <summary>
        ''' AllowTextClipping and ImageIndex are only stored here, and the GroupBox built for the
        ''' group uses neither, unlike the real group, which shows its image when collapsed.
        ''' </summary>
        Public Property AllowTextClipping As Boolean = True
        Public Property ImageIndex As Integer = -1
        Public Property ShowCaptionButton As Boolean = True
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                If Box IsNot Nothing Then Box.Text = _text
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Box IsNot Nothing Then Box.Visible = value
            End Set
        End Property

        Friend Sub RaiseCaptionButtonClick()
            RaiseEvent CaptionButtonClick(Me, New RibbonPageGroupEventArgs())
        End Sub

        Private Sub Changed()
            If Page IsNot Nothing Then Page.Changed()
        End Sub
    End Class

    Public Class RibbonPageGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPageGroup)
        Private ReadOnly _owner As RibbonPage

        Friend Sub New(owner As RibbonPage)
            _owner = owner
        End Sub

        Public Sub AddRange(groups() As RibbonPageGroup)
            For Each g In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPageGroup)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Page = _owner
            _owner.Changed()
        End Sub
    End Class

    Public Class RibbonRepositoryItems
        Inherits List(Of DevExpress.XtraEditors.Repository.RepositoryItem)
    End Class

    ' The quick-access toolbar: its links are saved to and restored from an XML file of item names.
    Public Class RibbonQuickAccessToolbar
        Private ReadOnly _owner As RibbonControl

        Friend Sub New(owner As RibbonControl)
            _owner = owner
        End Sub

        ''' <summary>
        ''' These links are never shown, because Rebuild adds no quick-access toolbar to the ribbon,
        ''' unlike DevExpress, which draws it above or below the pages; here they only feed the XML
        ''' save and restore.
        ''' </summary>
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection

        ''' <summary>
        ''' Writes its own small XML of item names and BeginGroup flags, not DevExpress's layout
        ''' format. RestoreLayoutFromXml matches entries to Items by name and skips names that no
        ''' item has.
        ''' </summary>
        Public Sub SaveLayoutToXml(xmlFile As String)
            Dim doc As New System.Xml.XmlDocument()
            Dim root = doc.AppendChild(doc.CreateElement("Toolbar"))
            For Each l As BarItemLink In ItemLinks
                Dim el = doc.CreateElement("Item")
                el.SetAttribute("Name", l.Item.Name)
                el.SetAttribute("BeginGroup", l.BeginGroup.ToString())
                root.AppendChild(el)
            Next
            doc.Save(xmlFile)
        End Sub

        Public Sub RestoreLayoutFromXml(xmlFile As String)
            Dim doc As New System.Xml.XmlDocument()
            doc.Load(xmlFile)
            ItemLinks.Clear()
            For Each el As System.Xml.XmlElement In doc.DocumentElement.SelectNodes("Item")
                Dim item = _owner.Items.FirstOrDefault(Function(i) i IsNot Nothing AndAlso i.Name = el.GetAttribute("Name"))
                If item IsNot Nothing Then ItemLinks.Add(item, el.GetAttribute("BeginGroup") = Boolean.TrueString)
            Next
        End Sub
    End Class

    <ToolboxItem(False)>
    Public Class ApplicationMenu
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property MenuDrawMode As MenuDrawMode
        Public Property Name As String = ""
        Public Property Ribbon As RibbonControl

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize

        Private Const GroupHeight As Integer = 84
        Private ReadOnly _menu As New MenuStrip With {.Dock = DockStyle.Top, .Visible = False}
        Private ReadOnly _tabs As New TabControl With {.Dock = DockStyle.Fill}
        Private _initializing, _built, _pending, _minimized, _hasMenu As Boolean
        Private _selectedPage As RibbonPage
        Private _contentHeight As Integer = GroupHeight

        ''' <summary>
        ''' Nothing in this stub raises ShowCustomizationMenu, while the real ribbon raises it
        ''' before showing its right-click menu.
        ''' </summary>
        Public Event ShowCustomizationMenu As RibbonCustomizationMenuEventHandler

        Public Sub New()
            Pages = New RibbonPageCollection(Me)
            Toolbar = New RibbonQuickAccessToolbar(Me)
            Dock = DockStyle.Top
            Controls.Add(_tabs)
            Controls.Add(_menu)
            AddHandler _tabs.SelectedIndexChanged, Sub() If _tabs.SelectedTab IsNot Nothing Then _selectedPage = CType(_tabs.SelectedTab.Tag, RibbonPage)
            AddHandler _tabs.MouseDoubleClick, Sub() Minimized = Not Minimized
            AddHandler _tabs.HandleCreated, Sub() BeginInvoke(New MethodInvoker(AddressOf UpdateHeight))
            UpdateHeight()
        End Sub

        Public ReadOnly Property Pages As RibbonPageCollection
        Public ReadOnly Property Items As New BarItems
        Public ReadOnly Property Categories As New BarManagerCategoryCollection
        Public ReadOnly Property RepositoryItems As New RibbonRepositoryItems
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public ReadOnly Property Toolbar As RibbonQuickAccessToolbar
        Public Property ApplicationButtonDropDownControl As Object
        Public Property Images As Object
        Public Property LargeImages As Object
        Public Property MaxItemId As Integer
        ''' <summary>
        ''' MdiMergeStyle, RibbonStyle, ShowCategoryInCaption and ToolbarLocation are only stored
        ''' and read nowhere, so unlike the real control they change neither MDI merging nor the
        ''' look.
        ''' </summary>
        Public Property MdiMergeStyle As RibbonMdiMergeStyle
        Public Property RibbonStyle As RibbonControlStyle
        Public Property ShowCategoryInCaption As Boolean = True
        Public Property StatusBar As RibbonStatusBar
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation

        ''' <summary>
        ''' Minimized only takes the group area out of the height. The real ribbon then shows a
        ''' page's groups as a popup when its tab is clicked, which this stub does not do.
        ''' </summary>
        Public Property Minimized As Boolean
            Get
                Return _minimized
            End Get
            Set(value As Boolean)
                _minimized = value : UpdateHeight()
            End Set
        End Property

        Public Property SelectedPage As RibbonPage
            Get
                Return _selectedPage
            End Get
            Set(value As RibbonPage)
                _selectedPage = value
                For Each tp As TabPage In _tabs.TabPages
                    If tp.Tag Is value Then _tabs.SelectedTab = tp
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Rebuild()
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If Not _built Then Rebuild()
        End Sub

        ' Changes after the first build are applied once the current event (e.g. an item click) has finished.
        Friend Sub RebuildLater()
            If Not _built OrElse _pending Then Return
            If IsHandleCreated Then
                _pending = True
                BeginInvoke(New MethodInvoker(Sub()
                                                  _pending = False
                                                  Rebuild()
                                              End Sub))
            Else
                Rebuild()
            End If
        End Sub

        Private Sub Rebuild()
            If _initializing Then Return
            _built = True
            Dim keep As RibbonPage = _selectedPage
            Dim old = _tabs.TabPages.Cast(Of TabPage)().ToArray()
            _tabs.TabPages.Clear()
            For Each tp In old
                tp.Dispose()
            Next
            _contentHeight = GroupHeight
            For Each page As RibbonPage In Pages
                If page Is Nothing OrElse Not page.Visible Then Continue For
                Dim tp As New TabPage(If(page.Text <> "", page.Text, page.Name)) With {.Tag = page}
                Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
                For Each grp As RibbonPageGroup In page.Groups
                    If grp IsNot Nothing Then flow.Controls.Add(BuildGroup(grp))
                Next
                tp.Controls.Add(flow)
                _tabs.TabPages.Add(tp)
            Next
            For Each mi As ToolStripItem In _menu.Items.Cast(Of ToolStripItem)().ToArray()
                mi.Dispose()
            Next
            Dim am = TryCast(ApplicationButtonDropDownControl, ApplicationMenu)
            If am IsNot Nothing Then
                Dim root As New ToolStripMenuItem("Menu")
                am.ItemLinks.FillMenu(root.DropDownItems, Images)
                _menu.Items.Add(root)
            End If
            _hasMenu = am IsNot Nothing
            _menu.Visible = _hasMenu
            SelectedPage = If(keep, _selectedPage)
            If _tabs.SelectedTab IsNot Nothing Then _selectedPage = CType(_tabs.SelectedTab.Tag, RibbonPage)
            UpdateHeight()
        End Sub

        Private Function BuildGroup(grp As RibbonPageGroup) As GroupBox
            Dim box As New GroupBox With {.Text = grp.Text, .Visible = grp.Visible, .Margin = New Padding(2, 0, 2, 0)}
            Dim flow As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Location = New Point(3, 16)}
            grp.ItemLinks.Fill(flow, Nothing, Images, LargeImages, True)
            ' The caption button is a flat "..." button placed after the items inside the group,
            ' not the small glyph DevExpress draws in the corner of the group caption.
            If grp.ShowCaptionButton Then
                Dim cb As New Button With {.Text = "...", .FlatStyle = FlatStyle.Flat, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                cb.FlatAppearance.BorderSize = 0
                AddHandler cb.Click, Sub() grp.RaiseCaptionButtonClick()
                flow.Controls.Add(cb)
            End If
            box.Controls.Add(flow)
            Dim fit = Sub()
                          box.Size = New Size(Math.Max(flow.Width + 8, 40), Math.Max(flow.Height + 20, GroupHeight))
                          If box.Height > _contentHeight Then _contentHeight = box.Height : UpdateHeight()
                      End Sub
            AddHandler flow.SizeChanged, Sub() fit()
            fit()
            grp.Box = box
            Return box
        End Function

        Private Sub UpdateHeight()
            Dim header As Integer = _tabs.Height - _tabs.DisplayRectangle.Height
            Dim h As Integer = If(header > 0 AndAlso header < 60, header, 26)
            If _hasMenu Then h += _menu.Height
            ' Room for the groups and for the scroll bar a page too wide for the window shows.
            If Not _minimized Then h += _contentHeight + 8 + SystemInformation.HorizontalScrollBarHeight
            Height = h
        End Sub
    End Class

    ' The status bar: a row of the item links, right-aligned links at the right.
    Public Class RibbonStatusBar
        Inherits Control

        Private ReadOnly _left As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
        Private ReadOnly _right As New FlowLayoutPanel With {.Dock = DockStyle.Right, .WrapContents = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        Private _built As Boolean

        Public Sub New()
            Dock = DockStyle.Bottom
            Height = 26
            Controls.Add(_left)
            Controls.Add(_right)
            AddHandler ItemLinks.Changed, Sub() If _built Then Build()
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property Ribbon As RibbonControl

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If Not _built Then Build()
        End Sub

        Private Sub Build()
            _built = True
            For Each c As Control In _left.Controls.Cast(Of Control)().Concat(_right.Controls.Cast(Of Control)()).ToArray()
                c.Dispose()
            Next
            ItemLinks.Fill(_left, _right, If(Ribbon IsNot Nothing, Ribbon.Images, Nothing), Nothing, False)
            Height = Math.Max(26, Math.Max(_left.GetPreferredSize(Size.Empty).Height, _right.GetPreferredSize(Size.Empty).Height))
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon.Gallery

    Public Class GalleryItemAppearances
        Public ReadOnly Property Normal As New DevExpress.Utils.AppearanceObject
    End Class

    Public Class GalleryAppearances
        Public ReadOnly Property ItemCaptionAppearance As New GalleryItemAppearances
    End Class

    Public Class GalleryItemGroupCollection
        Inherits List(Of GalleryItemGroup)
    End Class

    Public Class InRibbonGallery
        Public ReadOnly Property Groups As New GalleryItemGroupCollection
        Public Property AllowHoverImages As Boolean
        Public ReadOnly Property Appearance As New GalleryAppearances
    End Class

End Namespace
