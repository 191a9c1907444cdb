' Adds a register ribbon entry for the day's missed sales and opens the missed-sales dialog
' modally. Any exception is shown in an error box instead of propagating.
Imports Syvoza.slBase.extDefs
Imports Syvoza.slCommun
Imports extMissedSales.My.Resources
Imports System.Windows.Forms

Public Class frmCaisse2

    Public Shared Sub AddMenuItems(ByRef buttons As ArrayList)
        ' The fourth string is the same as the name of the shared MissedSales method below.
        buttons.Add(New cMenuDest("rbTabCaisse", "rbGrpCaisseRecherche", _
                                  "Ventes manquées", _
                                  "MissedSales", _
                                  CaisseArtManques_32, _
                                  "Liste des ventes manquées de la journée"))
    End Sub

    Public Shared Sub MissedSales()
        Try
            ' Using disposes the form once the modal dialog closes.
            Using frm As New frmCaisseMissedSales
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            SyvozaMessage.Show(ex.Message, "Erreur")
        End Try
    End Sub

End Class
