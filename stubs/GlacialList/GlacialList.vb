' Stand-in for the GlacialComponents GlacialList control, a third-party list control that no
' package registry serves. It holds only the members that Form4, Form4.Designer and SettingProfile
' use, written from those callers: a list that draws its column headers and each item's sub-item
' texts and images, item colours and the selection, which a click changes. Properties that only
' the designer sets keep their values and change nothing.
Namespace GlacialComponents.Controls

    Public Enum GLActivatedEmbeddedTypes
        None
    End Enum

    Public Enum GLControlStyles
        Normal
    End Enum

    Public Enum GLGridLines
        gridBoth
    End Enum

    Public Enum GLGridLineStyles
        gridSolid
    End Enum

    Public Enum GLGridTypes
        gridOnExists
    End Enum

    Public Enum SortTypes
        InsertionSort
    End Enum

    Public Class GLColumn
        Public Property ActivatedEmbeddedType As GLActivatedEmbeddedTypes
        Public Property CheckBoxes As Boolean
        Public Property ImageIndex As Integer = -1
        Public Property Name As String
        Public Property NumericSort As Boolean
        Public Property Text As String
        Public Property TextAlignment As ContentAlignment
        Public Property Width As Integer
    End Class

    Public Class GLColumnCollection
        Inherits List(Of GLColumn)
    End Class

    Public Class GLSubItem
        Public Property Text As String = ""
        ''' <summary>The list's ImageList image drawn before the text; -1 draws none.</summary>
        Public Property ImageIndex As Integer = -1
    End Class

    Public Class GLItem
        Private ReadOnly _subItems As New GLSubItemCollection
        Private _backColor As Color = Color.Empty
        Private _selected As Boolean
        Friend Owner As GlacialList

        ''' <summary>Answers for any column: the sub-items are made as they are asked for.</summary>
        Public ReadOnly Property SubItems As GLSubItemCollection
            Get
                Return _subItems
            End Get
        End Property

        Public Property Text As String
            Get
                Return SubItems(0).Text
            End Get
            Set(ByVal value As String)
                SubItems(0).Text = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(ByVal value As Boolean)
                _selected = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class GLSubItemCollection
        Private ReadOnly _items As New List(Of GLSubItem)

        Default Public ReadOnly Property Item(ByVal index As Integer) As GLSubItem
            Get
                While _items.Count <= index
                    _items.Add(New GLSubItem)
                End While
                Return _items(index)
            End Get
        End Property
    End Class

    Public Class GLItemCollection
        Private ReadOnly _items As New List(Of GLItem)
        Private ReadOnly _owner As GlacialList

        Friend Sub New(ByVal owner As GlacialList)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As GLItem
            Get
                Return _items(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Sub Add(ByVal item As GLItem)
            item.Owner = _owner
            _items.Add(item)
            _owner.Invalidate()
        End Sub

        Public Sub Clear()
            _items.Clear()
            _owner.Invalidate()
        End Sub
    End Class

    Public Class GlacialList
        Inherits Control

        Private ReadOnly _columns As New GLColumnCollection
        Private ReadOnly _items As GLItemCollection
        Private _updating As Integer

        Public Sub New()
            _items = New GLItemCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public ReadOnly Property Columns As GLColumnCollection
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property Items As GLItemCollection
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property SelectedItems As List(Of GLItem)
            Get
                Dim selected As New List(Of GLItem)
                For i As Integer = 0 To Items.Count - 1
                    If Items(i).Selected Then selected.Add(Items(i))
                Next
                Return selected
            End Get
        End Property

        Public ReadOnly Property SelectedIndicies As List(Of Integer)
            Get
                Dim selected As New List(Of Integer)
                For i As Integer = 0 To Items.Count - 1
                    If Items(i).Selected Then selected.Add(i)
                Next
                Return selected
            End Get
        End Property

        Public Property ImageList As ImageList
        Public Property HeaderHeight As Integer = 15
        Public Property HeaderVisible As Boolean = True
        Public Property ItemHeight As Integer = 17
        Public Property AutoHeight As Boolean = True
        Public Property GridColor As Color = Color.LightGray
        Public Property SelectionColor As Color = Color.DarkBlue
        Public Property SelectedTextColor As Color = Color.White

        Public Property AllowColumnResize As Boolean
        Public Property AllowMultiselect As Boolean
        Public Property AlternateBackground As Color
        Public Property AlternatingColors As Boolean
        Public Property BackgroundStretchToFit As Boolean
        Public Property ControlStyle As GLControlStyles
        Public Property FullRowSelect As Boolean
        Public Property GridLines As GLGridLines
        Public Property GridLineStyle As GLGridLineStyles
        Public Property GridTypes As GLGridTypes
        Public Property HeaderWordWrap As Boolean
        Public Property HotColumnTracking As Boolean
        Public Property HotItemTracking As Boolean
        Public Property HotTrackingColor As Color
        Public Property HoverEvents As Boolean
        Public Property HoverTime As Integer
        Public Property ItemWordWrap As Boolean
        Public Property Selectable As Boolean
        Public Property ShowBorder As Boolean
        Public Property ShowFocusRect As Boolean
        Public Property SortType As SortTypes
        Public Property SuperFlatHeaderColor As Color

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            _updating -= 1
            Invalidate()
        End Sub

        ''' <summary>A row is ItemHeight high, or as high as its tallest text with AutoHeight.</summary>
        Private Function RowHeight(ByVal g As Graphics, ByVal item As GLItem) As Integer
            Dim height As Integer = ItemHeight
            If AutoHeight Then
                For c As Integer = 0 To Columns.Count - 1
                    height = Math.Max(height, CInt(Math.Ceiling(g.MeasureString(item.SubItems(c).Text, Font).Height)))
                Next
            End If
            Return height
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If _updating > 0 Then Return
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim top As Integer = 0
            If HeaderVisible Then
                Dim x As Integer = 0
                For Each column As GLColumn In Columns
                    Dim cell As New Rectangle(x, 0, column.Width, HeaderHeight)
                    g.FillRectangle(SystemBrushes.Control, cell)
                    g.DrawRectangle(SystemPens.ControlDark, cell)
                    TextRenderer.DrawText(g, column.Text, Font, cell, SystemColors.ControlText, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
                    x += column.Width
                Next
                top = HeaderHeight
            End If
            Using gridPen As New Pen(GridColor)
                For i As Integer = 0 To Items.Count - 1
                    Dim item As GLItem = Items(i)
                    Dim height As Integer = RowHeight(g, item)
                    Dim back As Color = If(item.Selected, SelectionColor, If(item.BackColor.IsEmpty, BackColor, item.BackColor))
                    Dim fore As Color = If(item.Selected, SelectedTextColor, ForeColor)
                    Dim x As Integer = 0
                    For c As Integer = 0 To Columns.Count - 1
                        Dim cell As New Rectangle(x, top, Columns(c).Width, height)
                        Using brush As New SolidBrush(back)
                            g.FillRectangle(brush, cell)
                        End Using
                        g.DrawRectangle(gridPen, cell)
                        Dim textLeft As Integer = x
                        Dim index As Integer = item.SubItems(c).ImageIndex
                        If index >= 0 AndAlso ImageList IsNot Nothing AndAlso index < ImageList.Images.Count Then
                            g.DrawImage(ImageList.Images(index), x + 2, top + 1)
                            textLeft += ImageList.ImageSize.Width + 2
                        End If
                        TextRenderer.DrawText(g, item.SubItems(c).Text, Font, New Rectangle(textLeft, top, cell.Right - textLeft, height), fore, TextFormatFlags.Left)
                        x += Columns(c).Width
                    Next
                    top += height
                Next
            End Using
        End Sub

        ''' <summary>A click selects the row under the pointer alone, or nothing below the rows.</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            ' Rows are laid out from the header down with no scroll offset, and AllowMultiselect
            ' is never read, so each click leaves at most one row selected. The GlacialList
            ' control scrolls its rows and, with AllowMultiselect set, keeps several rows selected
            ' on Ctrl or Shift clicks.
            Dim top As Integer = If(HeaderVisible, HeaderHeight, 0)
            Using g As Graphics = CreateGraphics()
                For i As Integer = 0 To Items.Count - 1
                    Dim height As Integer = RowHeight(g, Items(i))
                    Items(i).Selected = e.Y >= top AndAlso e.Y < top + height
                    top += height
                Next
            End Using
            MyBase.OnMouseDown(e)
        End Sub
    End Class
End Namespace
