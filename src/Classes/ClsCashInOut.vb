Imports MySql.Data.MySqlClient
Imports POSMySQL.POSControl

Namespace pRoMiseCashInCashOutClass

    ''' <summary>
    ''' Shared queries on departments and their items, each run through CDBUtil on the caller's open
    ''' connection.
    ''' </summary>
    Public Class ClsCashInOut

        ' cashTypeID 0 lists the department whatever its cash type.
        Public Shared Function ListCashDept(objDB As CDBUtil, objCnn As MySqlConnection, productDeptID As Integer, cashTypeID As Integer) As DataTable
            ' @p1 appears twice with one value: cashTypeID 0 makes the first test true for every
            ' row, while 2 keeps only departments of cash type 2. The join drops a department
            ' whose CashTypeID has no CashType row.
            Return objDB.List("SELECT d.ProductDeptCode, d.ProductDeptName, t.CashTypeName FROM ProductDept d JOIN CashType t ON t.CashTypeID = d.CashTypeID" &
                              " WHERE d.ProductDeptID = @p0 AND (@p1 = 0 OR d.CashTypeID = @p1)", objCnn, productDeptID, cashTypeID)
        End Function

        ' productID -1 lists all the department's items.
        Public Shared Function ListCashSubDept(objDB As CDBUtil, objCnn As MySqlConnection, productDeptID As Integer, productID As Integer) As DataTable
            ' Soft-deleted rows are left out, and items with equal ProductOrdering fall back to
            ' ProductID order, so the listing order is stable.
            Return objDB.List("SELECT ProductID, ProductCode, ProductName, ProductOrdering, ProductDesp FROM Products" &
                              " WHERE ProductDeptID = @p0 AND Deleted = 0 AND (@p1 = -1 OR ProductID = @p1) ORDER BY ProductOrdering, ProductID", objCnn, productDeptID, productID)
        End Function

        Public Shared Sub InsertCashSubDept(objDB As CDBUtil, objCnn As MySqlConnection, productDeptID As Integer, productCode As String, productName As String,
                                            cashTypeID As Integer, productOrdering As Integer, productDesp As String, ByRef msg As String)
            objDB.sqlExecute("INSERT INTO Products (ProductDeptID, ProductCode, ProductName, CashTypeID, ProductOrdering, ProductDesp) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                             objCnn, productDeptID, productCode, productName, cashTypeID, productOrdering, productDesp)
        End Sub

        Public Shared Sub UpdateCashSubDept(objDB As CDBUtil, objCnn As MySqlConnection, productDeptID As Integer, productID As Integer, productCode As String,
                                            productName As String, productOrdering As Integer, productDesp As String)
            ' Parameters bind by position, not by their place in the text: productDeptID is @p0
            ' and productID is @p1 though they appear last, so the department must match as well
            ' as the ID.
            objDB.sqlExecute("UPDATE Products SET ProductCode = @p2, ProductName = @p3, ProductOrdering = @p4, ProductDesp = @p5 WHERE ProductDeptID = @p0 AND ProductID = @p1",
                             objCnn, productDeptID, productID, productCode, productName, productOrdering, productDesp)
        End Sub

        Public Shared Sub DeletedCashSubDept(objDB As CDBUtil, objCnn As MySqlConnection, productID As Integer)
            ' Marks the row rather than removing it, and ListCashSubDept then no longer returns
            ' it.
            objDB.sqlExecute("UPDATE Products SET Deleted = 1 WHERE ProductID = @p0", objCnn, productID)
        End Sub

    End Class

End Namespace
