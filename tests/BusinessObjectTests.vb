Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Mono.Data.Sqlite
Imports MicroFour.StrataFrame.DataAccess
Imports Xunit

''' <summary>
''' One database for every test: src/Schema.sql with customer 7's two orders and their items, and
''' customer 8's order, whose PO number is NULL.
''' </summary>
Public Class SampleDatabase
    ''' <summary>
    ''' Each run builds a new database in a temporary file with a unique name. The file is recorded
    ''' in the shared DatabaseSettings.DatabaseFile, so every business object the tests create reads
    ''' it, and xUnit builds this fixture before the tests run.
    ''' </summary>
    Public Sub New()
        DatabaseSettings.DatabaseFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db")
        Using conn As New SqliteConnection("Data Source=" & DatabaseSettings.DatabaseFile)
            conn.Open()
            ' Schema.sql is read from the test assembly's base directory. It must create the
            ' Orders and OrderItems tables before the inserts below, which give no column list and
            ' so fill columns in table order.
            Execute(conn, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql")))
            Execute(conn, "INSERT INTO Orders VALUES (@p0, @p1, @p2, @p3, @p4)", 1, 7, "PO-1", New Date(2026, 3, 2), 1)
            Execute(conn, "INSERT INTO Orders VALUES (@p0, @p1, @p2, @p3, @p4)", 2, 7, "PO-2", New Date(2026, 4, 15), 1)
            ' DBNull.Value stores NULL for order 3's PO number, and
            ' Typed_setter_writes_the_current_row_and_a_null_getter_throws depends on this.
            Execute(conn, "INSERT INTO Orders VALUES (@p0, @p1, @p2, @p3, @p4)", 3, 8, DBNull.Value, New Date(2026, 5, 1), 1)
            Execute(conn, "INSERT INTO OrderItems VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 10, 1, 501, 2.0, New Date(2026, 3, 2), 1)
            Execute(conn, "INSERT INTO OrderItems VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 11, 1, 502, 1.5, New Date(2026, 3, 2), 1)
            Execute(conn, "INSERT INTO OrderItems VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 12, 2, 503, 4.0, New Date(2026, 4, 15), 1)
        End Using
    End Sub

    Private Shared Sub Execute(ByVal conn As SqliteConnection, ByVal sql As String, ByVal ParamArray values() As Object)
        Using cmd As New SqliteCommand(sql, conn)
            For index As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & index, values(index))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class

Public Class BusinessObjectTests
    Implements IClassFixture(Of SampleDatabase)

    ''' <summary>
    ''' Order 1 has items 10 and 11, so the result holds two rows, and the tests expect item 11 at
    ''' index 1.
    ''' </summary>
    Private Shared Function FilledItems() As OrderItemsBO
        Dim items As New OrderItemsBO()
        items.FillByOrderPK(1)
        Return items
    End Function

    <Fact>
    Public Sub FillByCustomerPK_loads_that_customers_orders_typed()
        Dim orders As New OrdersBO()
        orders.FillByCustomerPK(7)

        Assert.Equal(2, orders.CurrentDataTable.Rows.Count)
        ' The test expects order 1 to come back first, so index 1 holds order 2.
        orders.CurrentRowIndex = 1
        Assert.Equal(2, orders.or_pk)
        Assert.Equal(7, orders.or_cust_pk)
        Assert.Equal("PO-2", orders.or_ponumber)
        Assert.Equal(New Date(2026, 4, 15), orders.or_Created)
    End Sub

    <Fact>
    Public Sub FillByOrderPK_loads_only_that_orders_items()
        Dim items As OrderItemsBO = FilledItems()

        Assert.Equal(2, items.CurrentDataTable.Rows.Count)
        items.CurrentRowIndex = 1
        Assert.Equal(11, items.orit_pk)
        Assert.Equal(502, items.orit_prod_pk)
        Assert.Equal(1.5, items.orit_Quantity)
        items.FillByOrderPK(2)
        ' Assert.Single fails unless the refill left exactly one row, which shows that order 1's
        ' two rows were dropped. It then hands back that row for the product check.
        Assert.Equal(503, Assert.Single(items.CurrentDataTable.Rows)("orit_prod_pk"))
    End Sub

    <Fact>
    Public Sub Typed_setter_writes_the_current_row_and_a_null_getter_throws()
        Dim orders As New OrdersBO()
        orders.FillByCustomerPK(8)

        ' The getter of a NULL column throws InvalidCastException. The setter still writes the
        ' value straight into CurrentRow, as the next assertion reads it back from the row itself.
        Assert.Throws(Of InvalidCastException)(Function() orders.or_ponumber)
        orders.or_ponumber = "PO-3"
        Assert.Equal("PO-3", orders.CurrentRow("or_ponumber"))
        Assert.Equal("PO-3", orders.or_ponumber)
    End Sub

    <Fact>
    Public Sub Filled_columns_are_the_listed_fields_with_their_DbTypes()
        Dim orders As New OrdersBO()
        orders.FillByCustomerPK(7)

        For Each bo As MicroFour.StrataFrame.Business.BusinessLayer In {orders, FilledItems()}
            Dim columns As DataColumnCollection = bo.CurrentDataTable.Columns
            Assert.Equal(bo.AllFieldsList, columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
            For Each column As DataColumn In columns
                ' The assertion compares the DbType's name with the column's CLR type name. It
                ' holds only where the two names match, for example DbType.Int32 with Int32,
                ' Double with Double, or DateTime with DateTime.
                Assert.Equal(bo.FieldDbTypes(column.ColumnName).ToString(), column.DataType.Name)
                ' Assert.IsType wants the exact type, so any DBNull in row 0 would fail. Row 0 of
                ' customer 7's orders and of order 1's items has no NULLs.
                Assert.IsType(column.DataType, bo.CurrentRow(column))
            Next
        Next
    End Sub

    <Fact>
    Public Sub Binding_reads_and_writes_through_the_field_descriptors()
        Dim items As OrderItemsBO = FilledItems()
        Dim quantity As PropertyDescriptor = TypeDescriptor.GetProperties(items)("orit_Quantity")

        ' Setting through the descriptor converts the string to Double, so "3.25" becomes 3.25.
        ' The test expects a string that is not a number, such as "three", to raise
        ' InvalidCastException.
        quantity.SetValue(items, "3.25")
        Assert.Equal(3.25, items.orit_Quantity)
        Assert.Equal(3.25, quantity.GetValue(items))
        Assert.Throws(Of InvalidCastException)(Sub() quantity.SetValue(items, "three"))
        ' BusinessLayer's GetProperties returns the values of PropertyDescriptors, so this asserts
        ' that those descriptors cover exactly the listed fields, in AllFieldsList order.
        Assert.Equal(items.AllFieldsList, TypeDescriptor.GetProperties(items).Cast(Of PropertyDescriptor)().Select(Function(p) p.Name))
    End Sub

    <Fact>
    Public Sub Field_security_handler_answers_the_check()
        Dim orders As New OrdersBO()
        Dim asked As New List(Of String)
        ' The handler records each call as Field/CustomField. CustomField is Nothing for a real
        ' column, so concatenation yields "or_pk/", with nothing after the slash.
        AddHandler orders.CheckFieldSecurity,
            Sub(sender, e)
                asked.Add(e.Field.ToString() & "/" & e.CustomField)
                If e.Field = OrdersBO.OrdersBOFieldNames.or_ponumber Then e.Permission.Granted = False
            End Sub

        Assert.False(orders.GetFieldPermission("or_ponumber").Granted)
        Assert.True(orders.GetFieldPermission("or_pk").Granted)
        ' Discount is not a column, so it is asked about as CUSTOM_FIELD with Discount as the
        ' custom field. The handler denies only or_ponumber, so Discount keeps PermissionInfo's
        ' default, Granted = True.
        Assert.True(orders.GetFieldPermission("Discount").Granted)
        Assert.Equal({"or_ponumber/", "or_pk/", "CUSTOM_FIELD/Discount"}, asked)
    End Sub

    <Fact>
    Public Sub Serialization_round_trip_keeps_rows_current_row_and_parent()
        Dim items As OrderItemsBO = FilledItems()
        ' The index is moved off 0 so that the copy's reading of product 502 shows that
        ' CurrentRowIndex survived the round trip.
        items.CurrentRowIndex = 1
        Dim stream As New MemoryStream()
        Dim formatter As New BinaryFormatter()
        formatter.Serialize(stream, items)
        stream.Position = 0

        Dim copy As OrderItemsBO = CType(formatter.Deserialize(stream), OrderItemsBO)
        Assert.Equal(2, copy.CurrentDataTable.Rows.Count)
        Assert.Equal(502, copy.orit_prod_pk)
        Assert.Equal("BusinessObjectLibrary1.OrdersBO", copy.ParentRelationship.ParentBusinessObjectType)
    End Sub

    <Fact>
    Public Sub Disposing_the_container_disposes_the_object()
        Dim container As New Container()
        ' Because this constructor is given the container, the test expects the object to be the
        ' container's first component. Disposing the container then raises the object's Disposed
        ' event.
        Dim orders As New OrdersBO(container)
        Dim disposed As Boolean = False
        AddHandler orders.Disposed, Sub() disposed = True

        Assert.Same(orders, container.Components(0))
        container.Dispose()
        Assert.True(disposed)
    End Sub

    ''' <summary>
    ''' The subclass gives the test a public way to reach the protected AddBrokenRule methods.
    ''' </summary>
    Private Class RuledOrdersBO
        Inherits OrdersBO

        Public Sub CheckRules()
            ' The enum overload stores the member's name, here or_ponumber, as the field name and
            ' leaves the key Nothing. The by-key overload does the reverse and leaves the message
            ' Nothing.
            AddBrokenRule(OrdersBOFieldNames.or_ponumber, "PO number is required.")
            AddBrokenRuleByKey("or_Created", "CreatedInFuture")
        End Sub
    End Class

    <Fact>
    Public Sub Rule_code_records_broken_rules_for_the_caller()
        Dim orders As New RuledOrdersBO()
        orders.CheckRules()

        ' Assert.Collection checks both the count and the order, so the rules must appear in
        ' BrokenRules in the order they were added.
        Assert.Collection(orders.BrokenRules,
            Sub(rule) Assert.Equal({"or_ponumber", "PO number is required.", Nothing}, {rule.FieldName, rule.ErrorMessage, rule.ErrorMessageKey}),
            Sub(rule) Assert.Equal({"or_Created", Nothing, "CreatedInFuture"}, {rule.FieldName, rule.ErrorMessage, rule.ErrorMessageKey}))
    End Sub
End Class
