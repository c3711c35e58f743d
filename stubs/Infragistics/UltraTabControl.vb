' Stand-in for the Infragistics tab control that frmMain uses: written from frmMain's calls, not
' from the maker's library. A row of tab headers (image, text, tooltip and, while closing is
' allowed, a close button) sits above the selected tab's page. A double-click on the row raises
' the control's DoubleClick.
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinTabs

Namespace Infragistics.Win.UltraWinTabs

    Public Enum TabCloseButtonVisibility
        Never
        Always
    End Enum

    Public Enum TabCloseButtonLocation
        Tab
    End Enum
End Namespace

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        VisualStudio2008Toolbox
    End Enum

    Public Enum ViewStyle
        VisualStudio
    End Enum

    ''' <summary>
    ''' Carries no data in this stub, while the library's event arguments give the newly selected
    ''' tab and the one before it.
    ''' </summary>
    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class TabClosedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tab As UltraTab
        Public Sub New(ByVal tab As UltraTab)
            Me.Tab = tab
        End Sub
    End Class

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class UltraTab
        Implements IDisposable
        Friend Control As UltraTabControl
        Friend ReadOnly Header As New Button With {.AutoSize = True, .FlatStyle = FlatStyle.Flat, .Height = 24,
            .TextImageRelation = TextImageRelation.ImageBeforeText, .Margin = New Padding(1, 1, 0, 0)}
        Friend ReadOnly CloseButton As New Button With {.Text = "x", .FlatStyle = FlatStyle.Flat, .Size = New Size(22, 24),
            .Margin = New Padding(0, 1, 2, 0)}
        Private m_text As String = ""
        Private m_toolTipText As String = ""
        Public Property Tag As Object
        Public Property TabPage As UltraTabPageControl
        Public ReadOnly Property Appearance As Appearance

        Public Sub New()
            Appearance = New Appearance With {.Changed = AddressOf UpdateHeader}
            AddHandler Header.Click, Sub() Selected = True
            ' The close runs after the click is done, since it disposes the button.
            AddHandler CloseButton.Click, Sub() Control.BeginInvoke(New MethodInvoker(AddressOf Close))
        End Sub

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
                UpdateHeader()
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return m_toolTipText
            End Get
            Set(ByVal value As String)
                m_toolTipText = value
                UpdateHeader()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Control IsNot Nothing AndAlso Control.SelectedTab Is Me
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Control IsNot Nothing Then Control.SelectTab(Me)
            End Set
        End Property

        Public Sub EnsureTabInView()
            Control?.HeaderRow.ScrollControlIntoView(Header)
        End Sub

        ''' <summary>Removes the tab, selects a neighbour and raises TabClosed.</summary>
        Public Sub Close()
            Control?.CloseTab(Me)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Header.Dispose()
            CloseButton.Dispose()
            TabPage?.Dispose()
        End Sub

        Friend Sub UpdateHeader()
            Header.Text = m_text
            Header.Image = Appearance.Image
            ' Of the tab's Appearance only Image is shown. The header colour here depends only on
            ' whether the tab is selected, and the Appearance colours are ignored, unlike the
            ' library.
            Header.BackColor = If(Selected, SystemColors.Window, SystemColors.Control)
            Control?.ToolTip.SetToolTip(Header, m_toolTipText)
        End Sub
    End Class

    Public Class TabsCollection
        Implements IEnumerable
        Private ReadOnly m_control As UltraTabControl
        Friend ReadOnly List As New List(Of UltraTab)

        Friend Sub New(ByVal control As UltraTabControl)
            m_control = control
        End Sub

        ''' <summary>Adds the tab, giving it a page of its own when it has none.</summary>
        Public Sub Add(ByVal tab As UltraTab)
            If tab.TabPage Is Nothing Then tab.TabPage = New UltraTabPageControl
            tab.Control = m_control
            tab.TabPage.Visible = False
            List.Add(tab)
            m_control.Controls.Add(tab.TabPage)
            If m_control.SelectedTab Is Nothing Then m_control.SelectTab(tab)
            m_control.RefreshHeaders()
        End Sub

        Public Sub AddRange(ByVal tabs() As UltraTab)
            For Each tab As UltraTab In tabs
                Add(tab)
            Next
        End Sub

        Public Sub Clear()
            For Each tab As UltraTab In List
                m_control.Controls.Remove(tab.TabPage)
                tab.Control = Nothing
            Next
            List.Clear()
            m_control.SelectTab(Nothing)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly HeaderRow As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 28, .WrapContents = False, .AutoScroll = True}
        Friend ReadOnly ToolTip As New ToolTip
        Private m_selectedTab As UltraTab
        Private m_updating As Integer
        Private m_allowTabClosing As Boolean
        Private m_closeButtonVisibility As TabCloseButtonVisibility
        ''' <summary>
        ''' AllowTabMoving, CloseButtonLocation, SharedControlsPage, ShowButtonSeparators, Style,
        ''' TabButtonStyle and ViewStyle are only stored here. Tabs cannot be dragged, the shared
        ''' page is never added to the control, and the look does not change, unlike the library.
        ''' </summary>
        Public Property AllowTabMoving As Boolean
        Public Property CloseButtonLocation As TabCloseButtonLocation
        Public Property SharedControlsPage As UltraTabSharedControlsPage
        Public Property ShowButtonSeparators As Boolean
        Public Property Style As UltraTabControlStyle
        Public Property TabButtonStyle As UIElementButtonStyle
        Public Property TabHeaderAreaAppearance As New Appearance
        Public Property ViewStyle As ViewStyle
        Public ReadOnly Property Tabs As TabsCollection

        Public Event SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs)
        Public Event TabClosed(ByVal sender As Object, ByVal e As TabClosedEventArgs)

        Public Sub New()
            Tabs = New TabsCollection(Me)
            Controls.Add(HeaderRow)
            AddHandler HeaderRow.DoubleClick, Sub(sender, e) OnDoubleClick(e)
        End Sub

        Public ReadOnly Property SelectedTab As UltraTab
            Get
                Return m_selectedTab
            End Get
        End Property

        Public Property AllowTabClosing As Boolean
            Get
                Return m_allowTabClosing
            End Get
            Set(ByVal value As Boolean)
                m_allowTabClosing = value
                RefreshHeaders()
            End Set
        End Property

        Public Property TabCloseButtonVisibility As TabCloseButtonVisibility
            Get
                Return m_closeButtonVisibility
            End Get
            Set(ByVal value As TabCloseButtonVisibility)
                m_closeButtonVisibility = value
                RefreshHeaders()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Public Sub BeginUpdate()
            m_updating += 1
        End Sub

        Public Sub EndUpdate()
            m_updating -= 1
            RefreshHeaders()
        End Sub

        ''' <summary>Shows the tab's page; SelectedTabChanged is raised only when a tab is selected.</summary>
        Friend Sub SelectTab(ByVal tab As UltraTab)
            If tab Is m_selectedTab Then Return
            m_selectedTab = tab
            For Each other As UltraTab In Tabs
                other.TabPage.Visible = other Is tab
            Next
            RefreshHeaders()
            PerformLayout()
            If tab IsNot Nothing Then RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs)
        End Sub

        Friend Sub CloseTab(ByVal tab As UltraTab)
            Dim index As Integer = Tabs.List.IndexOf(tab)
            If index < 0 Then Return
            Tabs.List.RemoveAt(index)
            Controls.Remove(tab.TabPage)
            tab.Control = Nothing
            If tab Is m_selectedTab Then
                m_selectedTab = Nothing
                If Tabs.Count > 0 Then SelectTab(Tabs.List(Math.Min(index, Tabs.Count - 1)))
            End If
            RefreshHeaders()
            RaiseEvent TabClosed(Me, New TabClosedEventArgs(tab))
        End Sub

        Friend Sub RefreshHeaders()
            If m_updating > 0 Then Return
            Dim closable As Boolean = m_allowTabClosing AndAlso m_closeButtonVisibility = TabCloseButtonVisibility.Always
            HeaderRow.SuspendLayout()
            HeaderRow.Controls.Clear()
            For Each tab As UltraTab In Tabs
                tab.UpdateHeader()
                HeaderRow.Controls.Add(tab.Header)
                If closable Then HeaderRow.Controls.Add(tab.CloseButton)
            Next
            ' Only the back colour of TabHeaderAreaAppearance is used, and only when headers are
            ' refreshed. A later change to it shows nothing until the next refresh, unlike the
            ' library, which redraws when an appearance changes.
            HeaderRow.BackColor = TabHeaderAreaAppearance.BackColor
            HeaderRow.ResumeLayout()
        End Sub

        ''' <summary>Each tab's page fills the area below the header row.</summary>
        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            For Each tab As UltraTab In Tabs
                tab.TabPage.SetBounds(0, HeaderRow.Height, ClientSize.Width, Math.Max(0, ClientSize.Height - HeaderRow.Height))
            Next
        End Sub
    End Class
End Namespace
