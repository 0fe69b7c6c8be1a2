' Stand-in for DevExpress (DevExpress.XtraGrid.Views.Grid.ViewInfo: GridHitInfo; DevExpress.XtraGrid.Views.BandedGrid:
' BandedGridView, GridBand, BandedGridColumn). A banded view is shown as a plain grid view.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Enum GridHitTest
        None = 0
        RowCell = 1
        Row = 2
        RowIndicator = 3
        Column = 4
        ColumnPanel = 5
        EmptyRow = 6
        GroupPanel = 7
        Footer = 8
        RowFooter = 9
        FilterPanel = 10
        VScrollBar = 11
        HScrollBar = 12
    End Enum

    ''' <summary>What lies under a point of the grid control.</summary>
    Partial Public Class GridHitInfo
        Public Property HitTest As GridHitTest = GridHitTest.None
        Public Property RowHandle As Integer = GridControl.InvalidRowHandle
        Public Property Column As GridColumn
        Public Property HitPoint As Point
        Public Property View As BaseView

        Public ReadOnly Property IsValid As Boolean
            Get
                Return HitTest <> GridHitTest.None
            End Get
        End Property
        Public ReadOnly Property InRow As Boolean
            Get
                Return HitTest = GridHitTest.RowCell OrElse HitTest = GridHitTest.Row OrElse HitTest = GridHitTest.RowIndicator
            End Get
        End Property
        Public ReadOnly Property InRowCell As Boolean
            Get
                Return HitTest = GridHitTest.RowCell
            End Get
        End Property
        Public ReadOnly Property InDataRow As Boolean
            Get
                Return InRow AndAlso RowHandle >= 0
            End Get
        End Property
        Public ReadOnly Property InGroupRow As Boolean
            Get
                ' Always false in this stub, which has no group rows, whereas DevExpress returns
                ' true when the point lies on a group row.
                Return False
            End Get
        End Property
        Public ReadOnly Property InColumn As Boolean
            Get
                Return HitTest = GridHitTest.Column
            End Get
        End Property
        Public ReadOnly Property InColumnPanel As Boolean
            Get
                Return HitTest = GridHitTest.Column OrElse HitTest = GridHitTest.ColumnPanel
            End Get
        End Property
        Public ReadOnly Property InFilterPanel As Boolean
            Get
                Return HitTest = GridHitTest.FilterPanel
            End Get
        End Property
        Public ReadOnly Property InFooter As Boolean
            Get
                Return HitTest = GridHitTest.Footer
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid

    Partial Public Class BandedGridColumn
        Inherits GridColumn
        Public Property OwnerBand As GridBand
        Public Property RowIndex As Integer
        Public Property ColVIndex As Integer
        Public Property AutoFillDown As Boolean
    End Class

    Partial Public Class GridBand
        Inherits Component
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Width As Integer = 75
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer
        Public Property Tag As Object
        Public ReadOnly Property Columns As New List(Of BandedGridColumn)
        Public ReadOnly Property Children As New GridBandCollection()
        Public ReadOnly Property AppearanceHeader As New DevExpress.Utils.AppearanceObjectEx()
    End Class

    Partial Public Class GridBandCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridBand)
        Public Sub AddRange(bands As GridBand())
            For Each b In bands
                Add(b)
            Next
        End Sub
        Public Overloads Function AddBand(caption As String) As GridBand
            Dim b As New GridBand() With {.Caption = caption}
            Add(b)
            Return b
        End Function
    End Class

    ''' <summary>A grid view with column bands (bands are held; columns show as a plain grid).</summary>
    Partial Public Class BandedGridView
        Inherits DevExpress.XtraGrid.Views.Grid.GridView
        Public ReadOnly Property Bands As New GridBandCollection()
        Public Sub New()
        End Sub
        Public Sub New(grid As GridControl)
            MyBase.New(grid)
        End Sub
    End Class

    Partial Public Class AdvBandedGridView
        Inherits BandedGridView
    End Class

End Namespace
