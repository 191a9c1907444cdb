' Stand-in for the host library Syvoza.slBaseGrid: the search form that the extension's dialog
' inherits, and its column descriptions. Printing (btPrint) is the host's and stays disabled.
Imports C1.Win.C1FlexGrid

Namespace Syvoza.slBaseGrid
    Public Class cGridColDesc
        Public Enum gridColType
            hiddenCol
            txt
        End Enum

        Public ReadOnly Name As String
        Public ReadOnly ColType As gridColType
        Public ReadOnly Width As Integer

        Public Sub New(ByVal name As String, ByVal colType As gridColType, Optional ByVal width As Integer = 100)
            Me.Name = name : Me.ColType = colType : Me.Width = width
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As Type)
            Me.New(name, gridColType.txt)
        End Sub
    End Class

    ' The host's selector above the results.
    Public Class ucElemSel
        Inherits UserControl
        Public SingleSelection As Boolean
    End Class

    Public MustInherit Class frmBaseRech
        Inherits Form
        Public elemSel As New ucElemSel
        Public lblNoResult As New Label With {.Text = "Aucun résultat", .Visible = False}
        Public btSearch As New Button With {.Text = "Rechercher"}
        Public gbResult As New GroupBox With {.Text = "Résultats"}
        Public fgResult As New C1FlexGrid With {.Dock = DockStyle.Fill}
        Public btPrint As New Button With {.Text = "Imprimer", .Enabled = False}
        Public btClose As New Button With {.Text = "Fermer"}
        Public szDialog As New C1.Win.C1Sizer.C1Sizer With {.Dock = DockStyle.Fill}
        Public C1StatusBar1 As New C1.Win.C1Ribbon.C1StatusBar
        Public AutoSearch As Boolean
        Protected hasTotalRow As Boolean = True
        Protected colList As cGridColDesc()
        Private ReadOnly pbSearch As New ToolStripProgressBar

        Public Sub New()
            gbResult.Controls.Add(fgResult)
            szDialog.Controls.AddRange({elemSel, lblNoResult, btSearch, gbResult, btPrint, btClose})
            C1StatusBar1.Items.Add(pbSearch)
            Controls.AddRange({szDialog, C1StatusBar1})
            AddHandler btSearch.Click, Sub() ProcessStartSearch()
            AddHandler btClose.Click, Sub() Close()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            InitializeDialog()
            If AutoSearch Then ProcessStartSearch()
        End Sub

        Protected Overridable Sub InitializeDialog()
            For Each c As cGridColDesc In colList
                fgResult.Columns.Add(c.Name, If(c.ColType = cGridColDesc.gridColType.hiddenCol, 0, c.Width))
            Next
        End Sub

        Protected MustOverride Function FillGrid() As Integer

        Protected Sub ProcessStartSearch()
            fgResult.Rows.Count = fgResult.Rows.Fixed
            lblNoResult.Visible = FillGrid() = 0
            lblNoResult.BringToFront()
        End Sub

        Protected Sub BeginDatabaseSearch()
            pbSearch.Value = 0
            Cursor = Cursors.WaitCursor
        End Sub

        Protected Sub EndDatabaseSearch()
            Cursor = Cursors.Default
        End Sub

        Protected Sub StepProgressBar(ByVal fraction As Double)
            pbSearch.Value = CInt(fraction * 100)
        End Sub

        Protected Sub SetIcon(ByVal image As Image)
            Icon = Icon.FromHandle(CType(image, Bitmap).GetHicon())
        End Sub
    End Class
End Namespace
