' Stand-ins for the ComponentOne controls (C1.Win.*) that the dialog's designer uses, on plain
' Windows Forms controls.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid
    Public Enum TreeStyleFlags
        None
    End Enum

    Public Class GridTree
        Public Column As Integer
        Public Style As TreeStyleFlags
    End Class

    ' A grid on a ListView in details view: row 0 is the column headers, item i is row i + 1.
    Public Class C1FlexGrid
        Inherits ListView
        Implements ISupportInitialize
        Public ReadOnly Rows As New RowCollection(Me)
        Public ReadOnly Tree As New GridTree

        Public Sub New()
            View = View.Details
            FullRowSelect = True
            MultiSelect = False
        End Sub

        ' The selected row, below Rows.Fixed when none is.
        Public ReadOnly Property RowSel() As Integer
            Get
                Return If(SelectedIndices.Count = 0, -1, SelectedIndices(0)) + Rows.Fixed
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return Items(row - Rows.Fixed).SubItems(col).Tag
            End Get
        End Property

        Public Sub Init() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RowCollection
        Private ReadOnly grid As C1FlexGrid
        Public ReadOnly Fixed As Integer = 1
        Public DefaultSize As Integer

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.grid = grid
        End Sub

        Public Property Count() As Integer
            Get
                Return grid.Items.Count + Fixed
            End Get
            Set(ByVal value As Integer)
                While grid.Items.Count > value - Fixed
                    grid.Items.RemoveAt(grid.Items.Count - 1)
                End While
                While grid.Items.Count < value - Fixed
                    Add()
                End While
            End Set
        End Property

        Public Function Add() As Row
            Return CType(grid.Items.Add(New Row), Row)
        End Function
    End Class

    Public Class Row
        Inherits ListViewItem

        ' The cell keeps its value in Tag and shows it as text.
        Public WriteOnly Property Item(ByVal col As Integer) As Object
            Set(ByVal value As Object)
                While SubItems.Count <= col
                    SubItems.Add("")
                End While
                SubItems(col).Text = Convert.ToString(value)
                SubItems(col).Tag = value
            End Set
        End Property
    End Class
End Namespace

Namespace C1.Win.C1Sizer
    Public Enum AutoSizeEnum
        None
        Grid
    End Enum

    ' A container; the stand-in keeps its children where the designer puts them.
    Public Class C1Sizer
        Inherits Control
        Implements ISupportInitialize
        Public AutoSizeMode As AutoSizeEnum
        Public GridDefinition As String

        Public Sub Init() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace C1.Win.C1Ribbon
    Public Class C1StatusBar
        Inherits StatusStrip
        Implements ISupportInitialize

        Public Sub Init() Implements ISupportInitialize.BeginInit, ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
