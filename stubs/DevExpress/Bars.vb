' Stand-in for DevExpress.XtraBars (bar items, links, BarManager/Bar/BarDockControl): each item link is shown
' as a plain control (a menu item in a menu), and a click on it raises the item's ItemClick. Called members only.
Imports System.ComponentModel
Imports DevExpress.XtraBars.Ribbon

Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always = 0
        Never = 1
        OnlyInCustomizing = 2
        OnlyInRuntime = 3
    End Enum

    Public Enum BarItemLinkAlignment
        [Default] = 0
        Left = 1
        Right = 2
    End Enum

    Public Enum BarItemPaintStyle
        Standard = 0
        Caption = 1
        CaptionInMenu = 2
        CaptionGlyph = 3
    End Enum

    Public Enum BarButtonStyle
        [Default] = 0
        Check = 1
        DropDown = 2
        CheckDropDown = 3
    End Enum

    Public Enum BarDockStyle
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Standalone = 5
    End Enum

    <Flags>
    Public Enum BarCanDockStyle
        Floating = 1
        Left = 2
        Top = 4
        Right = 8
        Bottom = 16
        Standalone = 32
        All = 63
    End Enum

    Public Enum BarLinkUserDefines
        None = 0
        Caption = 1
        PaintStyle = 2
        Width = 4
    End Enum

    Public Enum MenuDrawMode
        [Default] = 0
        SmallImagesText = 1
        LargeImagesText = 2
        LargeImagesTextDescription = 3
    End Enum

    ''' <summary>
    ''' This stub's ItemClickEventArgs carries nothing, unlike the DevExpress class, which exposes
    ''' the clicked Item and its Link; handlers that read e.Item or e.Link cannot compile against
    ''' this stub.
    ''' </summary>
    Public Class ItemClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItemAppearances
        Public ReadOnly Property Normal As New DevExpress.Utils.AppearanceObject
    End Class

    Public Class BarManagerCategory
        Public Property Name As String
    End Class

    Public Class BarManagerCategoryCollection
        Inherits List(Of BarManagerCategory)
    End Class

    Public Class BarItems
        Inherits List(Of BarItem)
    End Class

    ' One link of an item inside a group, menu, status bar or bar.
    Public Class BarItemLink
        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item : Me.BeginGroup = beginGroup
        End Sub
        Public ReadOnly Property Item As BarItem
        Public Property BeginGroup As Boolean
    End Class

    Public Class BarItemLinkCollection
        Inherits System.Collections.ObjectModel.Collection(Of BarItemLink)
        Friend Event Changed()

        Public Overloads Function Add(item As BarItem) As BarItemLink
            Return Add(item, False)
        End Function

        Public Overloads Function Add(item As BarItem, beginGroup As Boolean) As BarItemLink
            Dim link As New BarItemLink(item, beginGroup)
            MyBase.Add(link)
            Return link
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As BarItemLink)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed()
        End Sub

        ' Puts one control per link into a panel (right-aligned links into rightPanel when given). In a ribbon
        ' group (ribbon = True) an item whose RibbonStyle allows Large shows its large image above the text.
        Friend Sub Fill(panel As Control, rightPanel As Control, images As Object, largeImages As Object, ribbon As Boolean)
            For Each link As BarItemLink In Me
                If link.Item Is Nothing Then Continue For
                Dim target As Control = If(rightPanel IsNot Nothing AndAlso link.Item.Alignment = BarItemLinkAlignment.Right, rightPanel, panel)
                If link.BeginGroup AndAlso target.Controls.Count > 0 Then
                    target.Controls.Add(New Label With {.AutoSize = False, .Width = 2, .Height = If(ribbon, 56, 20), .BorderStyle = BorderStyle.Fixed3D, .Margin = New Padding(3)})
                End If
                Dim large As Boolean = ribbon AndAlso (link.Item.RibbonStyle And RibbonItemStyles.Large) <> 0
                target.Controls.Add(CType(link.Item.CreateElement(link, images, largeImages, large, False), Control))
            Next
        End Sub

        ' Puts one menu item per link into a drop-down.
        Friend Sub FillMenu(items As ToolStripItemCollection, images As Object)
            For Each link As BarItemLink In Me
                If link.Item Is Nothing Then Continue For
                If link.BeginGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator())
                items.Add(CType(link.Item.CreateElement(link, images, Nothing, False, True), ToolStripItem))
            Next
        End Sub
    End Class

    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class BarItem
        Inherits Component

        ' The on-screen element (a control, or a menu item) of one of this item's links.
        Friend Class ElementInfo
            Public Element As Component
            Public Link As BarItemLink
            Public Images As Object
            Public LargeImages As Object
            Public Large As Boolean
        End Class

        Protected Shared ReadOnly Tips As New ToolTip
        Friend ReadOnly Elements As New List(Of ElementInfo)
        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visibility As BarItemVisibility = BarItemVisibility.Always
        Private _glyph, _largeGlyph As Image
        Private _hint As String = ""

        Public Event ItemClick As ItemClickEventHandler

        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ImageIndex As Integer = -1
        Public Property LargeImageIndex As Integer = -1
        Public Property Alignment As BarItemLinkAlignment
        Public Property PaintStyle As BarItemPaintStyle
        Public Property RibbonStyle As RibbonItemStyles = RibbonItemStyles.All
        Public Property SuperTip As DevExpress.Utils.SuperToolTip
        Public ReadOnly Property ItemAppearance As New BarItemAppearances
        Public Property Width As Integer

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "") : UpdateElements()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value : UpdateElements()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value : UpdateElements()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return _glyph
            End Get
            Set(value As Image)
                _glyph = value : UpdateElements()
            End Set
        End Property

        Public Property LargeGlyph As Image
            Get
                Return _largeGlyph
            End Get
            Set(value As Image)
                _largeGlyph = value : UpdateElements()
            End Set
        End Property

        Public Sub PerformClick()
            OnUserClick(Nothing)
        End Sub

        Public Sub Refresh()
            UpdateElements()
        End Sub

        Protected Overridable Sub OnUserClick(link As BarItemLink)
            RaiseEvent ItemClick(Me, New ItemClickEventArgs())
        End Sub

        Protected Overridable Function NewElement(inMenu As Boolean) As Component
            If inMenu Then Return New ToolStripMenuItem()
            Dim b As New Button With {.FlatStyle = FlatStyle.Flat, .AutoSize = True, .Margin = New Padding(1)}
            b.FlatAppearance.BorderSize = 0
            Return b
        End Function

        Protected ReadOnly Property IsShown As Boolean
            Get
                Return _visibility = BarItemVisibility.Always OrElse _visibility = BarItemVisibility.OnlyInRuntime
            End Get
        End Property

        Friend Function CreateElement(link As BarItemLink, images As Object, largeImages As Object, large As Boolean, inMenu As Boolean) As Component
            Dim info As New ElementInfo With {.Element = NewElement(inMenu), .Link = link, .Images = images, .LargeImages = largeImages, .Large = large}
            Elements.Add(info)
            If TypeOf info.Element Is Control Then
                AddHandler CType(info.Element, Control).Click, Sub() OnUserClick(link)
            Else
                AddHandler CType(info.Element, ToolStripItem).Click, Sub() OnUserClick(link)
            End If
            AddHandler info.Element.Disposed, Sub() Elements.Remove(info)
            UpdateElement(info)
            Return info.Element
        End Function

        Protected Sub UpdateElements()
            For Each info In Elements.ToArray()
                UpdateElement(info)
            Next
        End Sub

        Friend Overridable Sub UpdateElement(info As ElementInfo)
            Dim img As Image = ElementImage(info)
            Dim font As Font = If(ItemAppearance.Normal.Options.UseFont, ItemAppearance.Normal.Font, Nothing)
            Dim mi = TryCast(info.Element, ToolStripItem)
            If mi IsNot Nothing Then
                mi.Text = ElementText() : mi.ToolTipText = _hint : mi.Enabled = _enabled : mi.Available = IsShown : mi.Image = img
                Return
            End If
            Dim c = TryCast(info.Element, Control)
            c.Text = ElementText()
            c.Enabled = _enabled
            c.Visible = IsShown
            If font IsNot Nothing Then c.Font = font
            If _hint <> "" Then Tips.SetToolTip(c, _hint)
            Dim b = TryCast(c, ButtonBase)
            If b IsNot Nothing Then
                b.Image = img
                b.TextImageRelation = If(info.Large, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            End If
            Dim l = TryCast(c, Label)
            If l IsNot Nothing Then l.Image = img
        End Sub

        Protected Overridable Function ElementText() As String
            Return _caption
        End Function

        Private Function ElementImage(info As ElementInfo) As Image
            If info.Large Then
                If _largeGlyph IsNot Nothing Then Return _largeGlyph
                Dim img As Image = ImageAt(info.LargeImages, LargeImageIndex)
                If img IsNot Nothing Then Return img
            End If
            If _glyph IsNot Nothing Then Return _glyph
            Return ImageAt(info.Images, ImageIndex)
        End Function

        ' Images come from the owner's image collection (late-bound: any collection with Images(i) and Count).
        Private Shared Function ImageAt(images As Object, index As Integer) As Image
            If images Is Nothing OrElse index < 0 Then Return Nothing
            Try
                Dim list As Object = images.Images
                If index < list.Count Then Return TryCast(list(index), Image)
            Catch ex As Exception
            End Try
            Return Nothing
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Private _down As Boolean

        Public Property ButtonStyle As BarButtonStyle

        Public Property Down As Boolean
            Get
                Return _down
            End Get
            Set(value As Boolean)
                _down = value : UpdateElements()
            End Set
        End Property

        Private ReadOnly Property IsCheck As Boolean
            Get
                Return ButtonStyle = BarButtonStyle.Check OrElse ButtonStyle = BarButtonStyle.CheckDropDown
            End Get
        End Property

        Protected Overrides Function NewElement(inMenu As Boolean) As Component
            If inMenu OrElse Not IsCheck Then Return MyBase.NewElement(inMenu)
            Return New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False, .FlatStyle = FlatStyle.Flat, .AutoSize = True, .Margin = New Padding(1)}
        End Function

        Protected Overrides Sub OnUserClick(link As BarItemLink)
            If IsCheck Then Down = Not Down
            MyBase.OnUserClick(link)
        End Sub

        Protected Overrides Function ElementText() As String
            ' Without a caption (and no resource text) the name tells the buttons apart.
            If Caption = "" Then Return Name
            Return Caption
        End Function

        Friend Overrides Sub UpdateElement(info As ElementInfo)
            MyBase.UpdateElement(info)
            Dim cb = TryCast(info.Element, CheckBox)
            If cb IsNot Nothing Then cb.Checked = _down
            Dim m = TryCast(info.Element, ToolStripMenuItem)
            If m IsNot Nothing Then m.Checked = _down
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property TextAlignment As StringAlignment
        Public Property LeftIndent As Integer
        Public Property RightIndent As Integer

        Protected Overrides Function NewElement(inMenu As Boolean) As Component
            If inMenu Then Return MyBase.NewElement(True)
            Return New Label With {.AutoSize = True, .Margin = New Padding(1, 4, 1, 1), .ImageAlign = ContentAlignment.MiddleLeft}
        End Function

        Friend Overrides Sub UpdateElement(info As ElementInfo)
            MyBase.UpdateElement(info)
            Dim c = TryCast(info.Element, Control)
            If c IsNot Nothing Then c.Padding = New Padding(LeftIndent, 0, RightIndent, 0)
        End Sub
    End Class

    ' An item that hosts the editor of its repository item; EditValue is kept here and shown in every link.
    Public Class BarEditItem
        Inherits BarItem

        Private _editValue As Object
        Private _updating As Boolean

        Public Event EditValueChanged As EventHandler

        Public Property Edit As DevExpress.XtraEditors.Repository.RepositoryItem
        Public Property EditHeight As Integer = -1
        Public Property EditWidth As Integer = 120
        Public Property CanOpenEdit As Boolean = True

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                If Object.Equals(_editValue, value) Then Return
                _editValue = value
                UpdateElements()
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Function NewElement(inMenu As Boolean) As Component
            If inMenu Then Return MyBase.NewElement(True)
            Dim editor As Control = If(Edit IsNot Nothing, Edit.CreateEditor(), Nothing)
            If editor Is Nothing Then editor = New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleCenter}
            editor.Size = New Size(If(Width > 0, Width, EditWidth), If(EditHeight > 0, EditHeight, 22))
            editor.Margin = New Padding(1)
            Dim be = TryCast(editor, DevExpress.XtraEditors.BaseEdit)
            If be IsNot Nothing Then AddHandler be.EditValueChanged, Sub() OnEditorChanged(be)
            Return editor
        End Function

        Protected Overrides Sub OnUserClick(link As BarItemLink)
        End Sub

        Private Sub OnEditorChanged(be As DevExpress.XtraEditors.BaseEdit)
            If Not _updating Then EditValue = be.EditValue
        End Sub

        Friend Overrides Sub UpdateElement(info As ElementInfo)
            Dim c = TryCast(info.Element, Control)
            If c Is Nothing Then MyBase.UpdateElement(info) : Return
            c.Enabled = Enabled
            c.Visible = IsShown
            If Caption <> "" Then Tips.SetToolTip(c, Caption)
            _updating = True
            Try
                Dim be = TryCast(c, DevExpress.XtraEditors.BaseEdit)
                If be IsNot Nothing Then
                    Try
                        be.EditValue = _editValue
                    Catch ex As Exception
                        ' A value the editor cannot show leaves it as it was; the item keeps the value.
                    End Try
                ElseIf TypeOf c Is Label Then
                    Dim lbl = CType(c, Label)
                    lbl.Image = TryCast(_editValue, Image)
                    lbl.Text = If(lbl.Image Is Nothing AndAlso _editValue IsNot Nothing, _editValue.ToString(), "")
                End If
            Finally
                _updating = False
            End Try
        End Sub
    End Class

    ' A gallery shown as a button whose drop-down lists the gallery's items; choosing one raises GalleryItemClick.
    Public Class RibbonGalleryBarItem
        Inherits BarItem

        Public Event GalleryItemClick As GalleryItemClickEventHandler

        Public ReadOnly Property Gallery As New DevExpress.XtraBars.Ribbon.Gallery.InRibbonGallery

        Protected Overrides Function NewElement(inMenu As Boolean) As Component
            If inMenu Then
                Dim mi As New ToolStripMenuItem()
                mi.DropDownItems.Add(New ToolStripMenuItem())
                AddHandler mi.DropDownOpening, Sub() FillDropDown(mi.DropDownItems)
                Return mi
            End If
            Dim b = CType(MyBase.NewElement(False), Button)
            Dim menu As New ContextMenuStrip()
            AddHandler b.Click, Sub()
                                    menu.Items.Clear()
                                    FillDropDown(menu.Items)
                                    menu.Show(b, New Point(0, b.Height))
                                End Sub
            AddHandler b.Disposed, Sub() menu.Dispose()
            Return b
        End Function

        Protected Overrides Function ElementText() As String
            Return If(Caption = "", Name, Caption) & " " & ChrW(&H25BE)
        End Function

        Private Sub FillDropDown(items As ToolStripItemCollection)
            items.Clear()
            For Each grp As GalleryItemGroup In Gallery.Groups
                If grp Is Nothing Then Continue For
                If items.Count > 0 Then items.Add(New ToolStripSeparator())
                For Each gi As GalleryItem In grp.Items
                    Dim mi As New ToolStripMenuItem(gi.Caption, gi.Image) With {.ToolTipText = gi.Hint}
                    AddHandler mi.Click, Sub() RaiseEvent GalleryItemClick(Me, New GalleryItemClickEventArgs(gi, Gallery))
                    items.Add(mi)
                Next
            Next
        End Sub

        Protected Overrides Sub OnUserClick(link As BarItemLink)
        End Sub
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property MultiLine As Boolean
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item : Me.BeginGroup = beginGroup
        End Sub
        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, caption As String, beginGroup As Boolean, visible As Boolean, mostRecentlyUsed As Boolean, width As Integer, keyTip As Object, paintStyle As BarItemPaintStyle)
            Me.New(item, beginGroup)
        End Sub
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
    End Class

    Public Class LinksInfo
        Inherits List(Of LinkPersistInfo)
    End Class

    ' A toolbar of a BarManager; shown as a row of its items in the dock control of its DockStyle.
    Public Class Bar
        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
    End Class

    Public Class Bars
        Inherits List(Of Bar)
    End Class

    <ToolboxItem(False)>
    Public Class BarDockControl
        Inherits Panel

        Public Sub New()
            Height = 0
        End Sub
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Bars As New Bars
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public ReadOnly Property Items As New BarItems
        Public ReadOnly Property Categories As New BarManagerCategoryCollection
        Public Property Form As Control
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer
        Public Property Images As Object
        Public Property LargeImages As Object

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim docks() As DockStyle = {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}
            For i As Integer = 0 To Math.Min(DockControls.Count, 4) - 1
                DockControls(i).Dock = docks(i)
                If i >= 2 Then DockControls(i).Width = 0
            Next
            For Each b As Bar In Bars
                Dim idx As Integer = Array.IndexOf({BarDockStyle.Top, BarDockStyle.Bottom, BarDockStyle.Left, BarDockStyle.Right}, b.DockStyle)
                If idx < 0 OrElse idx >= DockControls.Count Then Continue For
                For Each lp As LinkPersistInfo In b.LinksPersistInfo
                    b.ItemLinks.Add(lp.Item, lp.BeginGroup)
                Next
                Dim flow As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Dock = If(idx < 2, DockStyle.Top, DockStyle.Left)}
                If idx >= 2 Then flow.FlowDirection = FlowDirection.TopDown
                b.ItemLinks.Fill(flow, Nothing, Images, LargeImages, False)
                Dim dc As BarDockControl = DockControls(idx)
                dc.Controls.Add(flow)
                Dim pref As Size = flow.GetPreferredSize(Size.Empty)
                If idx < 2 Then dc.Height += pref.Height Else dc.Width += pref.Width
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Helpers

    Public Class SkinHelper
        ' Fills the gallery with one item per known skin name: Caption, Hint and Tag carry the name.
        Public Shared Sub InitSkinGallery(galleryItem As RibbonGalleryBarItem, useDefaultCustomSkins As Boolean)
            ' This stub ignores useDefaultCustomSkins and only lists the skin names. Choosing an
            ' item raises GalleryItemClick but does not switch the skin, whereas the DevExpress
            ' helper applies the chosen skin when its gallery item is clicked.
            Dim grp As New GalleryItemGroup With {.Caption = "Skins"}
            For Each name As String In DevExpress.Skins.SkinManager.Default.SkinNames
                grp.Items.Add(New GalleryItem With {.Caption = name, .Hint = name, .Tag = name})
            Next
            galleryItem.Gallery.Groups.Clear()
            galleryItem.Gallery.Groups.Add(grp)
        End Sub
    End Class

End Namespace
