' Maintains ribbon buttons, one per view, in a ribbon page group and also in the matching merged
' group when the parent ribbon has merged categories. LoadViewButtons sorts the views by Number.
' It puts the first ones directly in the group and the rest in the popup menu of a drop-down
' "more" button, reusing, refreshing or removing existing buttons by their tagged Number.
' SetSelectedView highlights the button whose view Id matches, and a click on any view button is
' raised as the Click event carrying that view. Button icons are cloned images that are disposed
' when a button is removed.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraGauges.Core.Base
Imports GARNELIA.WIN.DAL
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Manager

Namespace Helper
Public Class ViewButtonHelper

    ''' <summary>
    ''' Stored in each button's Tag. Number ties a button to a view slot across reloads, View holds
    ''' the current view data, and IsMoreButton marks the drop-down button, whose View stays Nothing
    ''' so the view-button filters skip it.
    ''' </summary>
    Private Class ViewButtonInfoTag
        Public Property Number As Integer

        Public Property View As ViewInfo

        Public Property IsMoreButton As Boolean
    End Class


    Private mMdiParentRibbonControl As RibbonControl


    Private mPageGroup As RibbonPageGroup
    ''' <summary>
    ''' Kept as a delegate so CreateViewButtonItem attaches the same ItemClick handler instance to
    ''' each new view button.
    ''' </summary>
    Private ItemClickHandler As ItemClickEventHandler

    ''' <summary>
    ''' Read only when a button is created: each new button, the more button included, is enabled
    ''' only when this is False.
    ''' </summary>
    Private mButtonsDisabled As Boolean

    ''' <summary>
    ''' Maximum number of buttons shown directly in a group; when there are more views than this,
    ''' one of the slots goes to the more button.
    ''' </summary>
    Private Const VisibleItemsCount As Integer = 5


    Public Event Click As EventHandler(Of ViewButtonClickEventArgs)

    ''' <summary>
    ''' Both groups are emptied up front so later loads only meet links this helper created and
    ''' tagged; a merged group found at construction time is cleared as well.
    ''' </summary>
    Public Sub New(mdiParentRibbonControl As RibbonControl, pageGroup As RibbonPageGroup, buttonsDisabled As Boolean)
        If mdiParentRibbonControl Is Nothing Then Throw New ArgumentNullException("mdiParentRibbonControl")
        If pageGroup Is Nothing Then Throw New ArgumentNullException("pageGroup")


        Me.mMdiParentRibbonControl = mdiParentRibbonControl
        Me.mPageGroup = pageGroup
        Me.ItemClickHandler = AddressOf ItemClick
        Me.mButtonsDisabled = buttonsDisabled

        mPageGroup.ItemLinks.Clear()

        Dim mergedPageGroup = Me.GetMergedPageGroup
        If mergedPageGroup IsNot Nothing Then mergedPageGroup.ItemLinks.Clear()
    End Sub

    ''' <summary>
    ''' Applies the same layout to the merged group, if one is found, and then to the own group; the
    ''' merged group is looked up anew on each call rather than cached.
    ''' </summary>
    Public Sub LoadViewButtons(views As IList(Of ViewInfo))
        If views Is Nothing Then Throw New ArgumentNullException("views")

        Dim mergedPageGroup = Me.GetMergedPageGroup
        If mergedPageGroup IsNot Nothing Then UpdatePageButtons(mergedPageGroup, views)

        UpdatePageButtons(mPageGroup, views)
    End Sub

    ''' <summary>
    ''' Highlights by view Id, while layout matches buttons by view Number; an Id that matches no
    ''' button leaves every button unhighlighted.
    ''' </summary>
    Public Sub SetSelectedView(viewId As Integer)

        Dim mergedPageGroup = Me.GetMergedPageGroup
        If mergedPageGroup IsNot Nothing Then Me.SetSelectedView(mergedPageGroup, viewId)

        Me.SetSelectedView(mPageGroup, viewId)
    End Sub

    Private Sub SetSelectedView(group As RibbonPageGroup, viewId As Integer)

        Dim selectableButtons As New List(Of BarButtonItem)

        'Weitere Button suchen, wenn vorhanden, sichtbare Buttons überprüfen
        Dim moreButton = Me.GetPopupButton(group)

        ' Only links whose tag carries a View are collected, which leaves out the more button and
        ' untagged items; the casts assume every link is a BarButtonItemLink.
        selectableButtons.AddRange((From qItem In group.ItemLinks
                                   Select CType(qItem, BarButtonItemLink)).
        Where(Function(qItem) CType(qItem.Item?.Tag, ViewButtonInfoTag)?.View IsNot Nothing).
        Select(Function(qItem) qItem.Item))

        If moreButton IsNot Nothing Then
            Dim popupMenu = CType(moreButton.DropDownControl, PopupMenu)
            selectableButtons.AddRange((From qItem In popupMenu.ItemLinks
                                       Select CType(qItem, BarButtonItemLink)).
            Where(Function(qItem) CType(qItem.Item?.Tag, ViewButtonInfoTag)?.View IsNot Nothing).
        Select(Function(qItem) qItem.Item))
        End If



        ' Both the ribbon and the in-menu appearance are set, so the highlight shows whether the
        ' button sits in the group or in the popup; Color.Empty restores the default look.
        For Each qButton In selectableButtons
            Dim view As ViewInfo = CType(qButton.Tag, ViewButtonInfoTag).View
            If view.Id = viewId Then
                qButton.ItemAppearance.Normal.BackColor = Configuration.Colors.RibbonButtonSelectedColor
                qButton.ItemInMenuAppearance.Normal.BackColor = Configuration.Colors.RibbonButtonSelectedColor
            Else
                qButton.ItemAppearance.Normal.BackColor = Color.Empty
                qButton.ItemInMenuAppearance.Normal.BackColor = Color.Empty
            End If

        Next
    End Sub

    Private Sub UpdatePageButtons(page As RibbonPageGroup, views As IList(Of ViewInfo))

        ' Example: 7 views give 4 direct buttons plus a more button holding 3; exactly 5 views
        ' give 5 direct buttons and no popup; 3 views give 3 direct buttons.
        Dim buttonCount As Integer = If(views.Count > VisibleItemsCount, VisibleItemsCount - 1, VisibleItemsCount)
        ' Ordering by Number decides which views land in the group and which in the popup,
        ' regardless of the order of the incoming list.
        Dim viewsByOrder = views.OrderBy(Function(qItem) qItem.Number).ToList
        Dim buttonViews As List(Of ViewInfo) = viewsByOrder.Take(buttonCount).ToList

        For Each neededView In buttonViews
            UpdatePageButton(page, neededView)
        Next

        Dim popupButtonViews As List(Of ViewInfo) = viewsByOrder.Skip(buttonCount).ToList
        For Each neededView In popupButtonViews
            UpdatePopupButton(page, neededView)
        Next

        ' Read after the popup updates, so it also finds a more button that UpdatePopupButton has
        ' just created.
        Dim moreButton = Me.GetPopupButton(page)

        'Nicht erforderliche Buttons entfernen
        Dim unneededPageButtons = ((From qItem In page.ItemLinks
                                   Select CType(qItem, BarButtonItemLink)).
                          Where(Function(qItem) CType(qItem.Item?.Tag, ViewButtonInfoTag)?.View IsNot Nothing AndAlso
        Not buttonViews.Exists(Function(x) x.Number = CType(qItem.Item.Tag, ViewButtonInfoTag).View.Number))).ToArray

        ' The candidates were copied to an array first because this loop removes links from the
        ' collection they came from. A button is unneeded when its Number is not among this load's
        ' direct views, for example a view that moved into the popup. Its glyphs, item and link
        ' are all disposed.
        For Each qButton In unneededPageButtons
            Me.UnloadButton(qButton.Item)
            qButton.Item.Dispose()
            page.ItemLinks.Remove(qButton)
            qButton.Dispose()
        Next

        If moreButton IsNot Nothing Then
            Dim popupMenu = CType(moreButton.DropDownControl, PopupMenu)

            Dim unneededPopupButtons = ((From qItem In popupMenu.ItemLinks
                                        Select CType(qItem, BarButtonItemLink)).
                Where(Function(qItem) CType(qItem.Item?.Tag, ViewButtonInfoTag)?.View IsNot Nothing AndAlso
                           Not popupButtonViews.Exists(Function(x) x.Number = CType(qItem.Item.Tag, ViewButtonInfoTag).View.Number))).ToArray

            ' Same pruning for the popup menu: entries whose Number no longer belongs to the popup
            ' part are disposed and removed.
            For Each qButton In unneededPopupButtons
                Me.UnloadButton(qButton.Item)
                qButton.Item.Dispose()
                popupMenu.ItemLinks.Remove(qButton)
                qButton.Dispose()
            Next
        End If

        'more Button entfernen, wenn keine Views angezeigt werden müssen
        If popupButtonViews.Count = 0 And moreButton IsNot Nothing Then
            ' Reached only when every view fits in the group; the more button and its glyphs are
            ' disposed once it has nothing left to show.
            Me.UnloadButton(moreButton)
            page.ItemLinks.Remove(moreButton)
            moreButton.Dispose()
        End If

        ' An empty view list leaves no links, which hides the group.
        page.Visible = page.ItemLinks.Count > 0
    End Sub

    ''' <summary>
    ''' Disposes only the images; callers dispose the item and link themselves. Disposing here does
    ''' not touch the cache because each glyph assigned by this class is its own clone.
    ''' </summary>
    Private Sub UnloadButton(button As BarButtonItem)
        If button.Glyph IsNot Nothing Then
            button.Glyph.Dispose()
        End If

        If button.LargeGlyph IsNot Nothing Then
            button.LargeGlyph.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Finds the drop-down button by its IsMoreButton tag; SingleOrDefault returns Nothing when
    ''' there is none and throws if a group holds two.
    ''' </summary>
    Private Function GetPopupButton(page As RibbonPageGroup) As BarButtonItem
        Dim moreButton = ((From qItem In page.ItemLinks
                    Select CType(qItem, BarButtonItemLink)).
                          Where(Function(qItem) CType(qItem.Item?.Tag, ViewButtonInfoTag)?.IsMoreButton = True)).
            Select(Function(qItem) qItem.Item).SingleOrDefault
        Return moreButton
    End Function

    ''' <summary>
    ''' When a button already has this view's Number, only its caption, width, tag View and shortcut
    ''' are refreshed, so the item and its numbered icon are kept; otherwise a new button is created
    ''' and linked.
    ''' </summary>
    Private Sub UpdatePageButton(page As RibbonPageGroup, view As ViewInfo)

        'Looking for matching button
        Dim neededButton = ((From qItem In page.ItemLinks
                    Select CType(qItem, BarButtonItemLink)).
                          Where(Function(qItem) CType(qItem.Item?.Tag, ViewButtonInfoTag)?.Number = view.Number)).
            Select(Function(qItem) qItem.Item).SingleOrDefault

        If neededButton Is Nothing Then
            neededButton = CreateViewButtonItem(view)
            page.ItemLinks.Add(neededButton)
            AddHandler neededButton.ItemClick, AddressOf ItemClick
        Else
            'Updating the matching button with the given view
            Dim tag = CType(neededButton.Tag, ViewButtonInfoTag)
            neededButton.Caption = view.Name
            HelperUtil.SetBarItemLargeWidth(neededButton, 65)
            tag.View = view
            SetButtonShortcut(neededButton, view)
        End If

    End Sub

    ''' <summary>
    ''' Makes sure the more button exists before looking inside its popup menu, then creates or
    ''' refreshes this view's entry the same way UpdatePageButton does for direct buttons.
    ''' </summary>
    Private Sub UpdatePopupButton(page As RibbonPageGroup, view As ViewInfo)

        Dim moreButton = Me.GetPopupButton(page)

        If moreButton Is Nothing Then
            moreButton = CreateMoreViewsButtonItem()
            page.ItemLinks.Add(moreButton)

        End If

        Dim popupMenu = CType(moreButton.DropDownControl, PopupMenu)

        Dim neededButton = ((From qItem In popupMenu.ItemLinks
                    Select CType(qItem, BarButtonItemLink)).
                          Where(Function(qItem) CType(qItem.Item?.Tag, ViewButtonInfoTag)?.Number = view.Number)).
            Select(Function(qItem) qItem.Item).SingleOrDefault

        If neededButton Is Nothing Then
            neededButton = CreateViewButtonItem(view)
            popupMenu.ItemLinks.Add(neededButton)

            AddHandler neededButton.ItemClick, AddressOf ItemClick
        Else
            Dim tag = CType(neededButton.Tag, ViewButtonInfoTag)
            neededButton.Caption = view.Name
            HelperUtil.SetBarItemLargeWidth(neededButton, 65)
            tag.View = view
            SetButtonShortcut(neededButton, view)
        End If

    End Sub

    ''' <summary>
    ''' Raises Click with the view currently stored in the tag, so a refreshed button reports the
    ''' refreshed view data.
    ''' </summary>
    Private Sub ItemClick(sender As Object, e As ItemClickEventArgs)
        Dim tag As ViewButtonInfoTag = CType(e.Item.Tag, ViewButtonInfoTag)
        RaiseEvent Click(sender, New ViewButtonClickEventArgs() With {.View = tag.View})
    End Sub

    ''' <summary>
    ''' Walks the parent ribbon's merged categories by name: first the own page's category, then the
    ''' page name, then the group name. Any missing level yields Nothing, and duplicate names at a
    ''' level make SingleOrDefault throw.
    ''' </summary>
    Private Function GetMergedPageGroup() As RibbonPageGroup
        If mMdiParentRibbonControl.MergedCategories.Count = 0 Then Return Nothing

        Dim ribbonBarPage = Me.mPageGroup.Page
        Dim category = ribbonBarPage.Category



        Dim mergedCategory As RibbonPageCategory = ((From qItem In mMdiParentRibbonControl.MergedCategories
                   Select CType(qItem, RibbonPageCategory)).
            Where(Function(qItem) qItem.Name = category.Name)).SingleOrDefault
        If mergedCategory Is Nothing Then Return Nothing

        Dim mergedPage = ((From qItem In mergedCategory.Pages
                          Where qItem.Name = ribbonBarPage.Name)).SingleOrDefault
        If mergedPage Is Nothing Then Return Nothing

        Dim mergedPageGroup = ((From qItem In mergedPage.Groups
                                Where qItem.Name = Me.mPageGroup.Name)).SingleOrDefault
        If mergedPageGroup Is Nothing Then Return Nothing

        Return mergedPageGroup
    End Function


    Private Function CreateMoreViewsButtonItem() As BarButtonItem

        Dim button As BarButtonItem = Nothing
        Dim popupMenu As PopupMenu = Nothing

        Try
            ' The popup is bound to the parent ribbon control and becomes the button's drop-down;
            ' the rest of the class reads it back by casting DropDownControl to PopupMenu.
            popupMenu = New PopupMenu() With {.Ribbon = Me.mMdiParentRibbonControl}

            button = New BarButtonItem

            button.ActAsDropDown = True
            button.DropDownControl = popupMenu

            button.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
            button.Caption = Translate._T("Weitere")
            button.Glyph = LoadViewIcon16x16()
            button.LargeGlyph = LoadViewIcon32x32(Translate._C("..."))
            button.Enabled = Not mButtonsDisabled
            Helper.HelperUtil.SetBarItemLargeWidth(button, 65)

            ' Tagged with IsMoreButton set and no View, so GetPopupButton finds it and the
            ' view-button queries ignore it.
            button.Tag = New ViewButtonInfoTag() With {
          .IsMoreButton = True
        }

            Return button

        Catch ex As Exception
            ' On any failure the partly built button and popup are disposed and the exception is
            ' rethrown, so nothing half-created is returned.
            If button IsNot Nothing Then
                button.Dispose()
                button = Nothing
            End If
            If popupMenu IsNot Nothing Then
                popupMenu.Dispose()
                popupMenu = Nothing
            End If
            Throw
        End Try

    End Function

    Private Function CreateViewButtonItem(view As ViewInfo) As BarButtonItem


        Dim button As BarButtonItem = Nothing

        Try

            button = New BarButtonItem
            button.Caption = view.Name

            button.Glyph = LoadViewIcon16x16()
            ' The large icon shows the view Number drawn over the empty view image.
            button.LargeGlyph = LoadViewIcon32x32(view.Number)
            button.Enabled = Not mButtonsDisabled
            Helper.HelperUtil.SetBarItemLargeWidth(button, 65)

            ' Number is stored apart from View, so matching by slot still works after View is
            ' replaced on reload.
            button.Tag = New ViewButtonInfoTag() With {
          .Number = view.Number,
          .View = view,
          .IsMoreButton = False
        }
            SetButtonShortcut(button, view)

            AddHandler button.ItemClick, ItemClickHandler
            Return button

        Catch ex As Exception
            If button IsNot Nothing Then
                button.Dispose()
                button = Nothing
            End If
            Throw
        End Try

    End Function

    Private Sub SetButtonShortcut(button As BarButtonItem, view As ViewInfo)
        Dim keyString = ""
        keyString = view.Hotkey


        ' An empty or whitespace hotkey returns early and leaves any shortcut already on the
        ' button unchanged.
        If String.IsNullOrWhiteSpace(keyString) Then Exit Sub
        Dim key As Keys

        Dim tc As TypeConverter = TypeDescriptor.GetConverter(GetType(Keys))
        'used that because I wanted to convertvalue 0 to 9 
        Try
            ' The Keys converter parses the hotkey text and the result is combined with Control;
            ' the displayed text is the translated control prefix followed by the raw hotkey. A
            ' string the converter rejects with ArgumentException clears the shortcut instead.
            key = CInt(tc.ConvertFromString(keyString))
            button.ItemShortcut = New BarShortcut(Keys.Control Or key)
            button.ShortcutKeyDisplayString = Translate._T("Strg") & keyString

        Catch ex As ArgumentException
            ' can't convert the string
            button.ItemShortcut = BarShortcut.Empty
        End Try

    End Sub

    Private Function LoadViewIcon16x16() As Image

        ' Cloning gives each button its own image, so UnloadButton can dispose it without
        ' affecting the shared cached icon.
        Return CType(UIImageCache.Instance.EmptyView16x16.Clone, Image)
    End Function

    ''' <summary>
    ''' Draws the text centered both ways, in a 12-point sans-serif font, onto a clone of the empty
    ''' 32x32 icon. The drawing objects are disposed here, and the returned image belongs to the
    ''' caller.
    ''' </summary>
    Private Function LoadViewIcon32x32(number As String) As Image

        Dim baseImage = CType(UIImageCache.Instance.EmptyView32x32.Clone, Image)

        Using graphic As Graphics = Graphics.FromImage(baseImage)
            Using font As New Font(FontFamily.GenericSansSerif, 12, FontStyle.Regular)
                Using format As New StringFormat()
                    Dim rect As New RectangleF(0, 0, baseImage.Width, baseImage.Height)
                    format.Alignment = StringAlignment.Center
                    format.LineAlignment = StringAlignment.Center
                    graphic.DrawString(number, font, Brushes.Black, rect, format)
                    graphic.Save()
                End Using
            End Using
        End Using

        Return baseImage
    End Function

End Class

End Namespace
