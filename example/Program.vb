' Plays the host's part: points the data-access stand-in at a database file, fills a customer's
' orders and each order's items, and prints them.
Imports BusinessObjectLibrary1
Imports MicroFour.StrataFrame.DataAccess

Module Program

    Function Main(ByVal args() As String) As Integer
        ' Returns 2 when the argument count is wrong and 0 on every path that finishes, including
        ' a customer with no orders.
        If args.Length <> 2 Then
            Console.Error.WriteLine("usage: mono Example.exe DATABASE_FILE CUSTOMER_PK")
            Return 2
        End If
        ' This must be set before any business object fills, because every fill opens the database
        ' file that this setting names.
        DatabaseSettings.DatabaseFile = args(0)

        Dim orders As New OrdersBO()
        orders.FillByCustomerPK(CInt(args(1)))
        If orders.CurrentDataTable.Rows.Count = 0 Then
            Console.WriteLine("Customer {0} has no orders.", args(1))
            Return 0
        End If

        ' One items object serves every order: each FillByOrderPK replaces the previous order's
        ' rows, as the tests show when they fill order 2 after order 1.
        Dim items As New OrderItemsBO()
        For orderIndex As Integer = 0 To orders.CurrentDataTable.Rows.Count - 1
            ' The typed properties such as or_pk read the current row, so the index has to move
            ' before each order is read.
            orders.CurrentRowIndex = orderIndex
            Console.WriteLine("Order {0}, PO {1}, created {2:yyyy-MM-dd}", orders.or_pk, orders.or_ponumber, orders.or_Created)
            items.FillByOrderPK(orders.or_pk)
            For itemIndex As Integer = 0 To items.CurrentDataTable.Rows.Count - 1
                items.CurrentRowIndex = itemIndex
                Console.WriteLine("  product {0}, quantity {1}", items.orit_prod_pk, items.orit_Quantity)
            Next
        Next
        Return 0
    End Function

End Module
