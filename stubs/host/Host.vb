' Stand-in for the host program: sets the post from its command line (store number, True for a
' till), collects the extension's menu entries and shows a button for each.
Imports Syvoza.slBase
Imports Syvoza.slBase.extDefs
Imports extMissedSales

Public Module Host

    Public Sub Main(ByVal args As String())
        defs.MyPoste.IdMag = CInt(args(0))
        defs.MyPoste.IsCaisse = args.Length > 1 AndAlso CBool(args(1))
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        frmDetail.InitModule()
        Dim frm As New Form With {.Text = "Hôte"}
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        Dim tips As New ToolTip
        For Each ext As Type In {GetType(frmCaisse2), GetType(frmDetail)}
            For Each m As cMenuDest In MenuItems(ext)
                Dim bt As New Button With {.Text = m.Text, .Image = m.Image, .Size = New Size(130, 60), _
                                           .TextImageRelation = TextImageRelation.ImageAboveText}
                tips.SetToolTip(bt, m.ToolTip)
                AddHandler bt.Click, Sub() RunAction(ext, m)
                pnl.Controls.Add(bt)
            Next
        Next
        frm.Controls.Add(pnl)
        Application.Run(frm)
    End Sub

    ' The entries that the class gives.
    Public Function MenuItems(ByVal ext As Type) As ArrayList
        Dim buttons As New ArrayList
        ext.GetMethod("AddMenuItems").Invoke(Nothing, {buttons})
        Return buttons
    End Function

    ' Calls the shared sub that the entry names, knowing only its name.
    Public Sub RunAction(ByVal ext As Type, ByVal entry As cMenuDest)
        ext.GetMethod(entry.Action).Invoke(Nothing, Nothing)
    End Sub

End Module
