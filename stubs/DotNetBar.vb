' Stand-in for DevComponents.DotNetBar, the commercial Windows Forms control library that the
' plug-in forms use. Only the members that their designer files and code use are here, built on
' plain Windows Forms controls; style properties are kept as set and change nothing on screen.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    Public Enum eButtonColor
        Flat
        OrangeWithBackground
    End Enum

    Public Enum eDotNetBarStyle
        Metro
        VisualStudio2010
    End Enum

    Public Enum eTabStripAlignment
        Left
    End Enum

    Public Enum eSuperTabLayoutType
        SingleLineFit
    End Enum

    Public Enum eSuperTabStyle
        Office2010BackstageBlue
    End Enum

    ''' <summary>A button whose Tooltip text shows when the mouse rests on it.</summary>
    Public Class ButtonX
        Inherits Button

        Private ReadOnly tip As New ToolTip()
        Private tooltip_text As String = ""

        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        Public Property ImageTextSpacing As Integer

        Public Property Tooltip As String
            Get
                Return tooltip_text
            End Get
            Set(ByVal value As String)
                tooltip_text = value
                tip.SetToolTip(Me, value)
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Mono leaves out the text of a button whose inner room is lower than a line of its
            ' font (StartupManager's 21-pixel buttons), so the text is drawn over the whole face.
            If ClientSize.Height - 8 < Font.Height Then
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public NotInheritable Class MessageBoxEx
        Private Sub New()
        End Sub

        Public Shared Function Show(ByVal text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function
    End Class

    ''' <summary>An item of a tab strip or of the control box.</summary>
    Public Class BaseItem
        Inherits Component

        Public Property Name As String = ""
        Public Overridable Property Text As String = ""
        Public ReadOnly Property SubItems As New List(Of BaseItem)
    End Class

    Public Class SuperTabControlBox
        Inherits BaseItem

        Public ReadOnly Property MenuBox As New BaseItem()
        Public ReadOnly Property CloseBox As New BaseItem()
    End Class

    Public Class SuperTabItem
        Inherits BaseItem

        Private visible_value As Boolean = True
        Private text_value As String = ""
        Friend Owner As SuperTabControl
        Friend selected As Boolean

        Public Property AttachedControl As Control
        Public Property GlobalItem As Boolean
        Public Property Image As Image
        Public Property TabFont As Font
        Public Property SelectedTabFont As Font
        Public ReadOnly Property IsSelected As Boolean
            Get
                Return selected
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return text_value
            End Get
            Set(ByVal value As String)
                text_value = value
                If Owner IsNot Nothing Then Owner.RebuildStrip()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return visible_value
            End Get
            Set(ByVal value As Boolean)
                visible_value = value
                If Owner IsNot Nothing Then Owner.RebuildStrip()
            End Set
        End Property
    End Class

    Public Class SuperTabControlPanel
        Inherits Panel

        Public Property TabItem As SuperTabItem
    End Class

    Public Class SuperTabStripSelectedTabChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Tabs down the left side: a strip of buttons, one for each visible tab, and the panels that
    ''' the tabs show. A click on a tab shows its AttachedControl and hides the others.
    ''' </summary>
    Public Class SuperTabControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly strip As New FlowLayoutPanel() With {.Dock = DockStyle.Left, .Width = 130, .Font = New Font(FontFamily.GenericSansSerif, 8.0!), .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        Private ReadOnly tab_list As New TabCollection(Me)
        Private selected_index As Integer = -1
        Private initializing As Boolean

        Public Event SelectedTabChanged(ByVal sender As Object, ByVal e As SuperTabStripSelectedTabChangedEventArgs)

        Public ReadOnly Property ControlBox As New SuperTabControlBox()
        Public Property ReorderTabsEnabled As Boolean
        Public Property TabFont As Font
        Public Property SelectedTabFont As Font
        Public Property TabAlignment As eTabStripAlignment
        Public Property TabLayoutType As eSuperTabLayoutType
        Public Property TabStyle As eSuperTabStyle

        Public Sub New()
            Controls.Add(strip)
        End Sub

        Public ReadOnly Property Tabs As TabCollection
            Get
                Return tab_list
            End Get
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return selected_index
            End Get
            Set(ByVal value As Integer)
                Dim changed As Boolean = value <> selected_index
                selected_index = value
                ShowSelected()
                If changed AndAlso Not initializing Then RaiseEvent SelectedTabChanged(Me, New SuperTabStripSelectedTabChangedEventArgs())
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            initializing = False
            RebuildStrip()
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ' The designer resumes layout without performing it, so the strip is docked here.
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The strip is docked first, so the panels fill the room to its right.
            If e.Control IsNot strip Then strip.SendToBack()
        End Sub

        Private Sub ShowSelected()
            For i As Integer = 0 To tab_list.Count - 1
                Dim item As SuperTabItem = tab_list(i)
                item.selected = (i = selected_index)
                If item.AttachedControl IsNot Nothing Then item.AttachedControl.Visible = item.selected
            Next
            For Each button As Button In strip.Controls
                button.BackColor = If(DirectCast(button.Tag, SuperTabItem).IsSelected, SystemColors.Highlight, SystemColors.Control)
            Next
        End Sub

        Friend Sub RebuildStrip()
            If initializing Then Exit Sub
            ' The old buttons are disposed, not only cleared: each caption set at load rebuilds the strip.
            For Each old As Control In strip.Controls.Cast(Of Control)().ToList()
                old.Dispose()
            Next
            For Each item As SuperTabItem In tab_list
                If Not item.Visible Then Continue For
                Dim button As New Button() With {.Text = item.Text, .Image = item.Image, .Tag = item, .Width = strip.Width - 2, .Height = 26, .Margin = New Padding(1, 0, 1, 0),
                    .ImageAlign = ContentAlignment.MiddleLeft, .TextAlign = ContentAlignment.MiddleLeft, .TextImageRelation = TextImageRelation.ImageBeforeText}
                AddHandler button.Click, Sub(sender As Object, e As EventArgs) SelectedTabIndex = tab_list.IndexOf(DirectCast(DirectCast(sender, Button).Tag, SuperTabItem))
                strip.Controls.Add(button)
            Next
            ShowSelected()
        End Sub

        ''' <summary>The tabs in strip order; an item's texts are read when the strip is built.</summary>
        Public Class TabCollection
            Inherits List(Of SuperTabItem)

            Private ReadOnly owner As SuperTabControl

            Friend Sub New(ByVal owner As SuperTabControl)
                Me.owner = owner
            End Sub

            Public Overloads Sub AddRange(ByVal items As BaseItem())
                For Each item As SuperTabItem In items
                    item.Owner = owner
                    Add(item)
                Next
                owner.RebuildStrip()
            End Sub
        End Class
    End Class
End Namespace
