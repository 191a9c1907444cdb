' Stand-ins for the host program's libraries Syvoza.slBase, slTools, slCommun and slStock:
' only what extMissedSales calls.
Imports MySqlConnector

Namespace Syvoza.slBase.extDefs
    ' A ribbon entry; Action names the shared sub that a click calls.
    Public Class cMenuDest
        Public Tab, Group, Text, Action, ToolTip As String
        Public Image As Image

        Public Sub New(ByVal tab As String, ByVal group As String, ByVal text As String, _
                       ByVal action As String, ByVal image As Image, ByVal toolTip As String)
            Me.Tab = tab : Me.Group = group : Me.Text = text
            Me.Action = action : Me.Image = image : Me.ToolTip = toolTip
        End Sub
    End Class
End Namespace

Namespace Syvoza.slBase
    Public Class defs
        Public Shared MyPoste As New cPoste
    End Class

    Public Class cPoste
        Public IdMag As Integer     ' the post's store
        Public IsCaisse As Boolean  ' the post is a till
    End Class
End Namespace

Namespace Syvoza.slTools
    Public Class cTools
        ' Asks for a line of at most maxLength characters; "" when cancelled.
        Public Shared Function GetInput(ByVal prompt As String, ByVal maxLength As Integer) As String
            Dim tb As New TextBox With {.MaxLength = maxLength}
            Return If(Box(prompt, "Saisie", tb) = DialogResult.OK, tb.Text, "")
        End Function

        Public Shared Function IsInteger(ByVal text As String) As Boolean
            Return Long.TryParse(text, 0L)
        End Function

        ' A modal box: the text, OK, and the field if any with Annuler.
        Friend Shared Function Box(ByVal text As String, ByVal caption As String, ByVal field As TextBox) As DialogResult
            Using f As New Form With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(300, 90)}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(130, 58)}
                f.Controls.AddRange({New Label With {.Text = text, .AutoSize = True, .Location = New Point(10, 10)}, ok})
                f.AcceptButton = ok
                If field IsNot Nothing Then
                    field.SetBounds(10, 30, 280, 20)
                    f.CancelButton = New Button With {.Text = "Annuler", .DialogResult = DialogResult.Cancel, .Location = New Point(215, 58)}
                    f.Controls.AddRange({field, CType(f.CancelButton, Button)})
                End If
                Return f.ShowDialog()
            End Using
        End Function
    End Class
End Namespace

Namespace Syvoza.slCommun
    Public Class SyvozaMessage
        Public Shared Sub Show(ByVal text As String, ByVal caption As String)
            Syvoza.slTools.cTools.Box(text, caption, Nothing)
        End Sub
    End Class
End Namespace

Namespace Syvoza.slStock
    Public Module modStock
        ' The id of the article with this code in the host's Article table, 0 when there is none.
        Public Function CheckCode(ByVal code As String, ByVal showMessage As Boolean) As Long
            Using cn As New MySqlConnection(C1.Data.C1DataSet.ConnectionString), _
                  cmd As New MySqlCommand("SELECT id FROM Article WHERE code = @code", cn)
                cn.Open()
                cmd.Parameters.AddWithValue("@code", code)
                Dim id As Object = cmd.ExecuteScalar()
                If id IsNot Nothing Then Return CLng(id)
                If showMessage Then Syvoza.slCommun.SyvozaMessage.Show("Article inconnu", "Erreur")
                Return 0
            End Using
        End Function
    End Module
End Namespace
