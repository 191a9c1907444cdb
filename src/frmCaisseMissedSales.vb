' Lists the missed sales recorded today for the current post's store, lets the user add one by
' article code, and deletes the selected one. FillGrid clears and refills the dataset, whose
' BeforeFill handler limits rows to that store and the current day, then copies each row into the
' grid. Add and delete both save through the dataset and then call ProcessStartSearch to rebuild
' the grid.
Option Strict On
Option Explicit On 
Imports Syvoza.slBase
Imports Syvoza.slTools
Imports Syvoza.slCommun
Imports Syvoza.slStock
Imports Syvoza.slBaseGrid
Imports C1.Data
Imports C1.Win.C1FlexGrid

Public Class frmCaisseMissedSales
    Inherits frmBaseRech

    ''' <summary>
    ''' Values 0, 1 and 2 index the grid columns, so their order must match myColList.
    ''' </summary>
    Private Enum coldef As Integer
        id
        idArt
        heure
    End Enum
    ''' <summary>
    ''' The id column is hidden but keeps the key that delete needs.
    ''' </summary>
    Private myColList As cGridColDesc() = { _
       New cGridColDesc("id", cGridColDesc.gridColType.hiddenCol, 1), _
       New cGridColDesc("code", GetType(Long)), _
       New cGridColDesc("heure", cGridColDesc.gridColType.txt)}

    Public Sub New()

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        Me.szDialog.AutoSizeMode = C1.Win.C1Sizer.AutoSizeEnum.Grid
        hasTotalRow = False
        colList = myColList

        ' On a register post, only one row can be selected.
        If defs.MyPoste.IsCaisse Then elemSel.SingleSelection = True

    End Sub

    Protected Overrides Sub InitializeDialog()
        MyBase.InitializeDialog()
        SetIcon(My.Resources.CaisseArtManques_16)

    End Sub

    Protected Overrides Function FillGrid() As Integer

        BeginDatabaseSearch()
        ' Clearing first keeps rows from an earlier search from piling up.
        Me.DSVenteManquee.Clear()
        Me.DSVenteManquee.Fill()
        EndDatabaseSearch()

        For i As Integer = 0 To dvMissedSale.Count - 1
            ' Integer division by Count gives a fraction; with 4 rows it is 0, 0.25, 0.5 and 0.75.
            ' When Count is 0, the loop body never runs, so there is no division by zero.
            StepProgressBar(i / dvMissedSale.Count)
            Dim row As C1DataRow = dvMissedSale(i)

            With fgResult.Rows.Add
                .Item(coldef.id) = row.Item("id")
                .Item(coldef.idArt) = row.Item("idArt")
                ' Only the time is shown, since every row comes from the same day.
                .Item(coldef.heure) = CDate(row.Item("date")).ToShortTimeString
            End With
        Next

        Return dvMissedSale.Count
    End Function

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim code As String = cTools.GetInput("Entrez le code de l'article manqué", 13)
        Try
            ' Zero is refused like text. A failed save is undone and its error shown below.
            If Not cTools.IsInteger(code) OrElse CLng(code) = 0 Then
                SyvozaMessage.Show("Code invalide", "Erreur")
                Exit Sub
            End If
            ' Only a positive id from CheckCode leads to a save.
            Dim idArt As Long = CheckCode(code, True)
            If idArt > 0 Then
                With dvMissedSale.AddNew
                    .Item("idArt") = idArt
                    .Item("idmag") = defs.MyPoste.IdMag
                    ' Now keeps the new row inside today's filter, so it shows up again after the
                    ' refresh.
                    .Item("date") = Now
                    ' EndEdit commits the new row to the view before Update writes it.
                    .EndEdit()
                    DSVenteManquee.Update()
                End With
                ProcessStartSearch()
            End If
        Catch ex As Exception
            DSVenteManquee.RejectChanges()
            SyvozaMessage.Show(ex.Message, "Erreur")
        End Try

    End Sub

    Private Sub btDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDelete.Click
        ' A selection above the first data row means a header or nothing is selected.
        If fgResult.RowSel < fgResult.Rows.Fixed Then Exit Sub
        Dim id As Integer = CInt(fgResult(fgResult.RowSel, coldef.id))
        dvMissedSale.Delete(dvMissedSale.Find(id))
        Me.DSVenteManquee.Update()

        ProcessStartSearch()
    End Sub

    Private Sub DSVenteManquee_BeforeFill(ByVal sender As Object, ByVal e As C1.Data.FillEventArgs) Handles DSVenteManquee.BeforeFill
        e.Filter.Add(New FilterCondition(Me.DSVenteManquee, dvMissedSale.TableName, "idMag = " & defs.MyPoste.IdMag))

        ' Rows run from the start of today up to, but not including, the start of tomorrow. Style
        ' 103 reads the date text as day/month/year.
        e.Filter.Add(New FilterCondition(Me.DSVenteManquee, dvMissedSale.TableName, _
                    String.Format("date >= CONVERT(DATETIME, '{0}', 103) AND date < CONVERT(DATETIME, '{1}', 103)", _
                                  Now.ToShortDateString, Now.AddDays(1).ToShortDateString)))
    End Sub


End Class
