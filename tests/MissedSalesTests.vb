' The jobs, opened as the host opens them, on the database that stubs/setup-db.sh makes.
Imports MySqlConnector
Imports Syvoza.slBase
Imports Syvoza.slBaseGrid
Imports extMissedSales
Imports Xunit

Public Class MissedSalesTests

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        defs.MyPoste.IdMag = 1
        Sql("DELETE FROM MissedSale")
    End Sub

    ' Runs text with values as @p0, @p1...; gives the first value, or 0.
    Private Shared Function Sql(ByVal text As String, ByVal ParamArray values As Object()) As Long
        ' Runs each placeholder as @p0, @p1 and so on in argument order; ExecuteScalar gives
        ' Nothing when the statement returns no row (a DELETE or INSERT), which the If turns into
        ' 0.
        Using cn As New MySqlConnection(C1.Data.C1DataSet.ConnectionString), cmd As New MySqlCommand(text, cn)
            cn.Open()
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return CLng(If(cmd.ExecuteScalar(), 0))
        End Using
    End Function

    Private Shared Sub AddRow(ByVal idArt As Long, ByVal idMag As Integer, ByVal time As Date)
        Sql("INSERT INTO MissedSale (idArt, idMag, date) VALUES (@p0, @p1, @p2)", idArt, idMag, time)
    End Sub

    ' Calls open, a modal dialog, while a timer runs one step a tick on the top form, then closes it.
    Private Shared Sub Drive(ByVal open As Action, ByVal ParamArray steps As Action(Of Form)())
        ' open() blocks in the modal dialog's message loop, so the timer's ticks fire inside it.
        ' Tick n runs step n on the form opened last, and every later tick closes the top form.
        ' For example, with one step, the step runs at about 300 ms and the dialog closes at about
        ' 600 ms.
        Dim i As Integer = 0
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                Dim top As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                i += 1
                ' Out of the tick, so that a box opened by a step leaves it free.
                top.BeginInvoke(If(i <= steps.Length, steps(i - 1), Sub(f As Form) f.Close()), top)
            End Sub
            t.Start()
            open()
        End Using
    End Sub

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        ' Searches child controls too, since the buttons may sit inside containers such as the
        ' sizer rather than on the form itself.
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ' Types text into the box's field, if any, presses OK and gives the box's message.
    Private Shared Function Answer(ByVal f As Form, Optional ByVal text As String = "") As String
        ' Only the box's direct children are scanned; a message box has no TextBox, so text is
        ' then ignored. The first Label is the prompt or message.
        For Each tb As TextBox In f.Controls.OfType(Of TextBox)()
            tb.Text = text
        Next
        f.AcceptButton.PerformClick()
        Return f.Controls.OfType(Of Label)().First().Text
    End Function

    ' The grid's rows as "idArt heure;...".
    Private Shared Function Shown(ByVal f As Form) As String
        ' Starts at row 1 to skip the fixed header row, and gives "" when the grid has no data
        ' rows.
        Dim g = CType(f, frmBaseRech).fgResult
        Return String.Join(";", From r In Enumerable.Range(1, g.Rows.Count - 1) Select g(r, 1) & " " & g(r, 2))
    End Function

    <Fact>
    Public Sub ListShowsTodaysRowsOfThePostsStore()
        ' One row today in store 1 should show; the row at Today minus one hour is from the
        ' previous day, and the row of store 2 belongs to another store, so neither should be
        ' listed.
        AddRow(1, 1, Today.AddHours(10.5))
        AddRow(2, 1, Today.AddHours(-1))
        AddRow(3, 2, Today.AddHours(11))
        Dim rows As String = Nothing
        Drive(AddressOf frmCaisse2.MissedSales, Sub(f) rows = Shown(f))
        Assert.Equal("1 10:30", rows)
    End Sub

    <Fact>
    Public Sub AddingAKnownCodeSavesAndListsIt()
        AddRow(1, 1, Today.AddHours(10))
        Dim rows As String = Nothing, start As Date = Now.AddSeconds(-1)
        Drive(AddressOf frmCaisse2.MissedSales, _
              Sub(f) Click(f, "btAdd"), Sub(f) Answer(f, "3760000000024"), Sub(f) rows = Shown(f))
        ' "1 10:00;2 " is ten characters, so Substring(10) leaves the new row's shown time. The
        ' count checks that the saved row has that hour and minute and was written after start.
        Assert.StartsWith("1 10:00;2 ", rows)
        Assert.Equal(1, Sql("SELECT COUNT(*) FROM MissedSale WHERE idArt = 2 AND idMag = 1 AND date >= @p0" & _
                            " AND DATE_FORMAT(date, '%H:%i') = @p1", start, rows.Substring(10)))
    End Sub

    <Fact>
    Public Sub TextZeroAndUnknownCodesSaveNothing()
        Dim messages As New List(Of String)
        ' The unknown code's box is answered but not recorded, so only the two replies to "abc"
        ' and "0" are expected in messages.
        Drive(AddressOf frmCaisse2.MissedSales, _
              Sub(f) Click(f, "btAdd"), Sub(f) Answer(f, "abc"), Sub(f) messages.Add(Answer(f)), _
              Sub(f) Click(f, "btAdd"), Sub(f) Answer(f, "0"), Sub(f) messages.Add(Answer(f)), _
              Sub(f) Click(f, "btAdd"), Sub(f) Answer(f, "9999999999999"), Sub(f) Answer(f))
        Assert.Equal({"Code invalide", "Code invalide"}, messages)
        Assert.Equal(0, Sql("SELECT COUNT(*) FROM MissedSale"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedRowOnly()
        AddRow(1, 1, Today.AddHours(10))
        AddRow(2, 1, Today.AddHours(11))
        Dim rows As String = Nothing
        ' The first delete runs with no row selected and is expected to remove nothing; Items(1)
        ' is the 11:00 row of article 2.
        Drive(AddressOf frmCaisse2.MissedSales, Sub(f) Click(f, "btDelete"), _
              Sub(f) CType(f, frmBaseRech).fgResult.Items(1).Selected = True, _
              Sub(f) Click(f, "btDelete"), Sub(f) rows = Shown(f))
        Assert.Equal("1 10:00", rows)
        Assert.Equal(1, Sql("SELECT SUM(idArt) FROM MissedSale"))
    End Sub

    <Fact>
    Public Sub EachMenuEntryOpensTheDialog()
        For Each ext As Type In {GetType(frmCaisse2), GetType(frmDetail)}
            ' Single throws unless the class adds exactly one menu entry.
            Dim entry = Host.MenuItems(ext).ToArray().Single()
            Dim opened As Form = Nothing
            Drive(Sub() Host.RunAction(ext, entry), Sub(f) opened = f)
            Assert.IsType(Of frmCaisseMissedSales)(opened)
        Next
    End Sub

End Class
