' Stand-in for ComponentOne's DataObjects (C1.Data) and the host's database: each view's table is
' filled from MariaDB with the conditions of BeforeFill, and written back by Update.
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace C1.Data
    Public Class FilterCondition
        Friend ReadOnly TableName, Condition As String

        Public Sub New(ByVal dataSet As C1DataSet, ByVal tableName As String, ByVal condition As String)
            Me.TableName = tableName
            Me.Condition = condition
        End Sub
    End Class

    Public Class FillEventArgs
        Public ReadOnly Filter As New List(Of FilterCondition)
    End Class

    Public Class C1DataSet
        Inherits DataSet

        Public Shared ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("MISSEDSALES_DB"), _
            "Server=localhost;Database=missedsales;User ID=missedsales;Password=missedsales")

        Public DataLibrary, DataLibraryUrl, DataSetDef, Name, SchemaClassName As String
        Public SchemaDef As Object
        Public FillOnRequest As Boolean
        Public Event BeforeFill(ByVal sender As Object, ByVal e As FillEventArgs)
        Private ReadOnly adapters As New Dictionary(Of String, MySqlDataAdapter)

        ' The table of this name, with the columns and key that the database gives it.
        Friend Function Table(ByVal name As String) As DataTable
            If Not Tables.Contains(name) Then
                Call New MySqlDataAdapter("SELECT * FROM " & name, ConnectionString).FillSchema(Tables.Add(name), SchemaType.Source)
            End If
            Return Tables(name)
        End Function

        Public Sub Fill()
            Dim e As New FillEventArgs
            RaiseEvent BeforeFill(Me, e)
            For Each t As DataTable In Tables
                Dim sql As String = "SELECT * FROM " & t.TableName
                Dim where As String = String.Join(" AND ", From c In e.Filter Where c.TableName = t.TableName Select "(" & c.Condition & ")")
                If where <> "" Then sql &= " WHERE " & where
                ' MariaDB has no T-SQL CONVERT(DATETIME, 'dd/mm/yyyy', 103).
                sql = Regex.Replace(sql, "CONVERT\(DATETIME, ('[^']*'), 103\)", "STR_TO_DATE($1, '%d/%m/%Y')")
                Dim da As New MySqlDataAdapter(sql, ConnectionString)
                Dim cb As New MySqlCommandBuilder(da) ' writes the commands that Update sends
                da.Fill(t)
                adapters(t.TableName) = da
            Next
        End Sub

        Public Sub Update()
            For Each t As DataTable In Tables
                adapters(t.TableName).Update(t)
            Next
        End Sub
    End Class

    Public Class C1DataRow
        Private ReadOnly drv As DataRowView

        Friend Sub New(ByVal drv As DataRowView)
            Me.drv = drv
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return drv(name)
            End Get
        End Property
    End Class

    ' A sorted view of one table of the data set.
    Public Class C1DataView
        Inherits DataView
        Public DataSet As C1DataSet
        Public TableViewName As String

        Public Property TableName() As String
            Get
                Return Table.TableName
            End Get
            Set(ByVal value As String)
                Table = DataSet.Table(value)
            End Set
        End Property

        Default Public Shadows ReadOnly Property Item(ByVal i As Integer) As C1DataRow
            Get
                Return New C1DataRow(MyBase.Item(i))
            End Get
        End Property
    End Class
End Namespace
