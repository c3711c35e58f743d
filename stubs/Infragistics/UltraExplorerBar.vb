' Stand-in for the Infragistics explorer bar that frmMain uses: written from frmMain's calls, not
' from the maker's library. Each group shows as a header button; a click on it expands or
' collapses the group. An expanded group lists its items as buttons below its header, and a
' separator item as a line; a click on an item raises ItemClick.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum ItemStyle
        Button
        Separator
    End Enum

    Public Enum GroupStyle
        Office2007SideNavigationPane
    End Enum

    Public Enum UltraExplorerBarViewStyle
        OutlookAnalogueWindows7
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As UltraExplorerBarItem
        Public Sub New(ByVal item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class GroupEventArgs
        Inherits EventArgs
        Public ReadOnly Property Group As UltraExplorerBarGroup
        Public Sub New(ByVal group As UltraExplorerBarGroup)
            Me.Group = group
        End Sub
    End Class

    Public Class GroupAppearances
        Public Property Appearance As Appearance
        Public Property HeaderAppearance As Appearance
        Public Sub New(ByVal changed As Action)
            Appearance = New Appearance With {.Changed = changed}
            HeaderAppearance = New Appearance With {.Changed = changed}
        End Sub
    End Class

    Public Class GroupSettings
        ''' <summary>
        ''' These group settings, with Style below, are only stored here, and nothing in this stub
        ''' reads them: dragging, editing, item drops and the pane style have no effect, unlike the
        ''' library, where they change the group's behaviour and look.
        ''' </summary>
        Public Property AllowDrag As DefaultableBoolean
        Public Property AllowEdit As DefaultableBoolean
        Public Property AllowItemDrop As DefaultableBoolean
        Public Property AllowItemUncheck As DefaultableBoolean
        Public Property NavigationAllowHide As DefaultableBoolean
        Public Property Style As GroupStyle
        Public ReadOnly Property AppearancesSmall As GroupAppearances
        Public Sub New(ByVal changed As Action)
            AppearancesSmall = New GroupAppearances(changed)
        End Sub
    End Class

    Public Class ItemAppearances
        Public Property Appearance As Appearance
        Public Property ActiveAppearance As Appearance
        Public Sub New(ByVal changed As Action)
            Appearance = New Appearance With {.Changed = changed}
            ' ActiveAppearance gets no change callback, and nothing in this stub reads it, so an
            ' active item looks like any other; the library applies it to the active item.
            ActiveAppearance = New Appearance
        End Sub
    End Class

    Public Class ItemSettings
        Private ReadOnly m_changed As Action
        Private m_style As ItemStyle
        Public ReadOnly Property AppearancesSmall As ItemAppearances
        Public Sub New(ByVal changed As Action)
            m_changed = changed
            AppearancesSmall = New ItemAppearances(changed)
        End Sub
        Public Property Style As ItemStyle
            Get
                Return m_style
            End Get
            Set(ByVal value As ItemStyle)
                m_style = value
                m_changed()
            End Set
        End Property
    End Class

    Public Class UltraExplorerBarItem
        Friend Group As UltraExplorerBarGroup
        Friend ReadOnly Button As New Button With {.FlatStyle = FlatStyle.Flat, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft,
            .ImageAlign = ContentAlignment.MiddleLeft, .TextImageRelation = TextImageRelation.ImageBeforeText}
        Friend ReadOnly Line As New Label With {.BorderStyle = BorderStyle.Fixed3D, .Height = 2}
        Private m_text As String = ""
        Public Property Key As String = ""
        Public Property Tag As Object
        Public ReadOnly Property Settings As ItemSettings

        Public Sub New()
            Settings = New ItemSettings(AddressOf OnChanged)
            Button.FlatAppearance.BorderSize = 0
            Button.Tag = Me
            Line.Tag = Me
            AddHandler Button.Click, Sub() Group?.Bar?.OnItemClick(Me)
        End Sub

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
                OnChanged()
            End Set
        End Property

        ''' <summary>The control that shows this item: a line for a separator, else a button.</summary>
        Friend ReadOnly Property View As Control
            Get
                If Settings.Style = ItemStyle.Separator Then Return Line
                Button.Text = m_text
                Button.Image = Settings.AppearancesSmall.Appearance.Image
                Return Button
            End Get
        End Property

        Private Sub OnChanged()
            Group?.Bar?.Rebuild()
        End Sub
    End Class

    Public Class ItemsCollection
        Implements IEnumerable
        Private ReadOnly m_group As UltraExplorerBarGroup
        Private ReadOnly m_items As New List(Of UltraExplorerBarItem)

        Friend Sub New(ByVal group As UltraExplorerBarGroup)
            m_group = group
        End Sub

        Public Function Add(ByVal key As String, Optional ByVal text As String = "") As UltraExplorerBarItem
            Dim item As New UltraExplorerBarItem With {.Key = key, .Text = text}
            AddRange(New UltraExplorerBarItem() {item})
            Return item
        End Function

        Public Sub AddRange(ByVal items() As UltraExplorerBarItem)
            For Each item As UltraExplorerBarItem In items
                item.Group = m_group
                m_items.Add(item)
            Next
            m_group.Bar?.Rebuild()
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraExplorerBarItem
            Get
                ' A key that no item has gives Nothing, because List.Find returns the default when
                ' nothing matches.
                Return m_items.Find(Function(i) i.Key = key)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public Class UltraExplorerBarGroup
        Friend Bar As UltraExplorerBar
        Friend ReadOnly Header As New Button With {.FlatStyle = FlatStyle.Flat, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft,
            .ImageAlign = ContentAlignment.MiddleLeft, .TextImageRelation = TextImageRelation.ImageBeforeText}
        Private m_text As String = ""
        Private m_expanded As Boolean
        Public Property Key As String = ""
        Public ReadOnly Property Items As ItemsCollection
        Public ReadOnly Property Settings As GroupSettings

        Public Sub New()
            Items = New ItemsCollection(Me)
            Settings = New GroupSettings(AddressOf OnChanged)
            Header.Tag = Me
            AddHandler Header.Click, Sub() Expanded = Not Expanded
        End Sub

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
                OnChanged()
            End Set
        End Property

        ''' <summary>Setting True on a collapsed group raises the bar's GroupExpanded.</summary>
        Public Property Expanded As Boolean
            Get
                Return m_expanded
            End Get
            Set(ByVal value As Boolean)
                If value = m_expanded Then Return
                m_expanded = value
                OnChanged()
                ' This stub raises an event only when a group expands; collapsing raises none. The
                ' library also has events for collapsing.
                If value Then Bar?.OnGroupExpanded(Me)
            End Set
        End Property

        Private Sub OnChanged()
            Bar?.Rebuild()
        End Sub
    End Class

    Public Class GroupsCollection
        Implements IEnumerable
        Private ReadOnly m_bar As UltraExplorerBar
        Private ReadOnly m_groups As New List(Of UltraExplorerBarGroup)

        Friend Sub New(ByVal bar As UltraExplorerBar)
            m_bar = bar
        End Sub

        Public Function Add(ByVal key As String, ByVal text As String) As UltraExplorerBarGroup
            Dim group As New UltraExplorerBarGroup With {.Key = key, .Text = text}
            AddRange(New UltraExplorerBarGroup() {group})
            Return group
        End Function

        Public Sub AddRange(ByVal groups() As UltraExplorerBarGroup)
            For Each group As UltraExplorerBarGroup In groups
                group.Bar = m_bar
                m_groups.Add(group)
            Next
            m_bar.Rebuild()
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            m_groups(index).Bar = Nothing
            m_groups.RemoveAt(index)
            m_bar.Rebuild()
        End Sub

        Public Sub CollapseAll()
            For Each group As UltraExplorerBarGroup In m_groups
                group.Expanded = False
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraExplorerBarGroup
            Get
                Return m_groups.Find(Function(g) g.Key = key)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraExplorerBarGroup
            Get
                Return m_groups(index)
            End Get
        End Property

        Public ReadOnly Property All As Object()
            Get
                Return m_groups.ToArray()
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_groups.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_groups.GetEnumerator()
        End Function
    End Class

    Public Class UltraExplorerBar
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private m_initializing As Boolean
        Public Property Appearance As New Appearance
        ''' <summary>
        ''' BorderStyle, ColumnSpacing, GroupSpacing, SettingsKey, ShowDefaultContextMenu,
        ''' UseLargeGroupHeaderImages and ViewStyle are only stored here. OnLayout uses a fixed
        ''' 12-pixel indent and a 2-pixel gap instead, and no context menu is shown, unlike the
        ''' library.
        ''' </summary>
        Public Property BorderStyle As UIElementBorderStyle
        Public Property ColumnSpacing As Integer
        Public Property GroupSpacing As Integer
        Public Property SettingsKey As String
        Public Property ShowDefaultContextMenu As Boolean
        Public Property UseLargeGroupHeaderImages As DefaultableBoolean
        Public Property ViewStyle As UltraExplorerBarViewStyle
        Public ReadOnly Property Groups As GroupsCollection
        Public ReadOnly Property GroupSettings As GroupSettings
        Public ReadOnly Property ItemSettings As ItemSettings

        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event GroupExpanded(ByVal sender As Object, ByVal e As GroupEventArgs)

        Public Sub New()
            Groups = New GroupsCollection(Me)
            GroupSettings = New GroupSettings(AddressOf Rebuild)
            ItemSettings = New ItemSettings(AddressOf Rebuild)
            AutoScroll = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_initializing = False
            Rebuild()
        End Sub

        Friend Sub OnItemClick(ByVal item As UltraExplorerBarItem)
            RaiseEvent ItemClick(Me, New ItemEventArgs(item))
        End Sub

        Friend Sub OnGroupExpanded(ByVal group As UltraExplorerBarGroup)
            RaiseEvent GroupExpanded(Me, New GroupEventArgs(group))
        End Sub

        ''' <summary>Shows each group's header and, under an expanded group, its items.</summary>
        Friend Sub Rebuild()
            If m_initializing Then Return
            Dim views As New List(Of Control)
            For Each group As UltraExplorerBarGroup In Groups
                group.Header.Text = group.Text
                group.Header.Image = group.Settings.AppearancesSmall.HeaderAppearance.Image
                ' Only a few appearance values reach the controls: the bar-wide header back
                ' colour, the item back and fore colours, and each group's header image. The bar's
                ' own Appearance, each group's Appearance and the other colour fields are never
                ' drawn in this stub, unlike the library.
                group.Header.BackColor = GroupSettings.AppearancesSmall.HeaderAppearance.BackColor
                views.Add(group.Header)
                If group.Expanded Then
                    For Each item As UltraExplorerBarItem In group.Items
                        item.Button.BackColor = ItemSettings.AppearancesSmall.Appearance.BackColor
                        item.Button.ForeColor = ItemSettings.AppearancesSmall.Appearance.ForeColor
                        views.Add(item.View)
                    Next
                End If
            Next
            SuspendLayout()
            Controls.Clear()
            Controls.AddRange(views.ToArray())
            ResumeLayout()
        End Sub

        ''' <summary>Stacks the headers and items from the top, items indented under their header.</summary>
        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim y As Integer = AutoScrollPosition.Y
            For Each view As Control In Controls
                Dim indent As Integer = If(TypeOf view.Tag Is UltraExplorerBarItem, 12, 0)
                view.SetBounds(indent, y + 1, ClientSize.Width - indent, view.Height)
                y += view.Height + 2
            Next
            If AutoScrollMinSize.Height <> y - AutoScrollPosition.Y Then AutoScrollMinSize = New Size(0, y - AutoScrollPosition.Y)
        End Sub
    End Class
End Namespace
