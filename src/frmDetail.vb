' Adds a consult ribbon entry for missed sales and opens the same missed-sales dialog modally.
' InitModule does nothing.
Imports Syvoza.slBase.extDefs
Imports extMissedSales.My.Resources

Public Class frmDetail

    Public Shared Sub InitModule()
    End Sub

    Public Shared Sub AddMenuItems(ByRef buttons As ArrayList)
        buttons.Add(New cMenuDest("rbTabCaisses", "rbGrpCaisseConsult", _
                                  "Articles manqués", _
                                  "ConsultArtManques", _
                                  CaisseArtManques_32, _
                                  "Liste des ventes manquées faute de stock"))
    End Sub

    Public Shared Sub ConsultArtManques()
        ' Unlike the register entry, no exception is caught here.
        Using frm As New frmCaisseMissedSales
            frm.ShowDialog()
        End Using
    End Sub

End Class
