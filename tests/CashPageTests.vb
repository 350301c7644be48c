''' <summary>
''' Drives the served cash pages end to end through Browser, against a MySQL database at 127.0.0.1.
''' Each test adds its own department with the mysql command-line client, so items from other tests
''' never show up in its listing. It then signs in through Login.aspx, which stores a StaffID in the
''' session and redirects to the department's page. Items are saved, edited, cancelled and deleted
''' by posting the page's form back, and results are read from the rendered item codes and form
''' boxes.
''' </summary>
Public Class CashPageTests

    ' Adds a department, as the back office's other part does, and returns its ID.
    Private Shared Function NewDept() As String
        ' The -N flag drops the column header, so the output is the new ID alone, and ReadToEnd
        ' waits for the client to finish.
        Dim mysql = Process.Start(New ProcessStartInfo("mysql", "-N -h 127.0.0.1 -u pos -ppos pos -e ""INSERT INTO ProductDept (ProductDeptCode, ProductDeptName, CashTypeID) VALUES ('D9', 'Petty cash', 2); SELECT LAST_INSERT_ID()""") With {.RedirectStandardOutput = True})
        Return mysql.StandardOutput.ReadToEnd().Trim()
    End Function

    Private Shared Function Page(dept As String) As String
        Return "/CashOut/Cash.aspx?ProductDeptID=" & dept & "&CashTypeID=2"
    End Function

    ' Signs in through the stand-in, which goes on to the department's page.
    Private Shared Sub SignIn(b As Browser, dept As String)
        b.Open("/Login.aspx?StaffID=7&ReturnUrl=" & Uri.EscapeDataString(Page(dept)))
    End Sub

    Private Shared Function SignedIn(ByRef dept As String) As Browser
        dept = NewDept()
        Dim b As New Browser
        SignIn(b, dept)
        Return b
    End Function

    Private Shared Sub Save(b As Browser, code As String, ordering As String)
        b.Post("txtCode", code, "txtName", "Name " & code, "txtOrdering", ordering, "txtDescript", "About " & code, "btnSave", "Save")
    End Sub

    ' A new department's page with the items A1 and B2 saved.
    Private Shared Function WithTwoItems() As Browser
        ' Passing Nothing to the ByRef parameter discards the department ID.
        Dim b = SignedIn(Nothing)
        Save(b, "A1", "1")
        Save(b, "B2", "2")
        Return b
    End Function

    <Fact>
    Public Sub VisitorWithoutStaffIDIsSentToSignInUntilSignedIn()
        Dim dept As String = Nothing
        ' A first browser saves an item, while the second has no session cookie yet.
        Save(SignedIn(dept), "A1", "1")
        Dim b As New Browser
        b.Open(Page(dept))
        Assert.Equal("/Login.aspx", b.Url.AbsolutePath)
        Assert.DoesNotContain("A1", b.Html)
        SignIn(b, dept)
        Assert.Equal({"A1"}, b.Codes())
    End Sub

    <Fact>
    Public Sub OpenShowsTheDepartmentAndItsItemsInTheirOrdering()
        Dim dept As String = Nothing
        Dim b = SignedIn(dept)
        Save(b, "B2", "2")
        Save(b, "C3", "3")
        ' The items are saved out of order, and the listing sorts them by ordering, giving A1, B2,
        ' C3.
        Save(b, "A1", "1")
        b.Open(Page(dept))
        Assert.Contains(">D9 : Petty cash(Cash Out)<", b.Html)
        Assert.Equal({"A1", "B2", "C3"}, b.Codes())
    End Sub

    <Fact>
    Public Sub OpenWithoutItemsShowsNoData()
        Dim b = SignedIn(Nothing)
        Assert.Contains(">No Data.<", b.Html)
        Assert.Empty(b.Codes())
    End Sub

    <Fact>
    Public Sub SaveAddsTheItemAndEmptiesTheForm()
        Dim b = SignedIn(Nothing)
        Save(b, "A1", "1")
        Assert.Equal({"A1"}, b.Codes())
        Assert.Contains("<td>Name A1</td><td>1</td><td>About A1</td>", b.Html)
        ' The four boxes joined together are empty only if each one is empty.
        Assert.Equal("", b.Box("txtCode") & b.Box("txtName") & b.Box("txtOrdering") & b.Box("txtDescript"))
    End Sub

    <Fact>
    Public Sub EditFillsTheFormFromTheRowAndShowsUpdateAndCancel()
        Dim b = WithTwoItems()
        ' Row 1 is B2, since A1's ordering of 1 sorts it first.
        b.Post("__EVENTTARGET", b.Link("lnkEdit", 1))
        Assert.Equal({"B2", "Name B2", "2", "About B2"}, {b.Box("txtCode"), b.Box("txtName"), b.Box("txtOrdering"), b.Box("txtDescript")})
        Assert.Contains("name=""btnUpdate""", b.Html)
        Assert.Contains("name=""btnCancel""", b.Html)
        Assert.DoesNotContain("name=""btnSave""", b.Html)
    End Sub

    <Fact>
    Public Sub UpdateSavesTheEditedItem()
        Dim b = WithTwoItems()
        b.Post("__EVENTTARGET", b.Link("lnkEdit", 1))
        b.Post("txtCode", "B0", "txtOrdering", "0", "btnUpdate", "Update")
        ' B0 now has ordering 0, so it sorts ahead of A1.
        Assert.Equal({"B0", "A1"}, b.Codes())
        Assert.Contains("name=""btnSave""", b.Html)
    End Sub

    <Fact>
    Public Sub CancelEmptiesTheFormAndShowsSaveAgain()
        Dim b = SignedIn(Nothing)
        Save(b, "A1", "1")
        b.Post("__EVENTTARGET", b.Link("lnkEdit", 0))
        b.Post("btnCancel", "Cancel")
        Assert.Equal("", b.Box("txtCode") & b.Box("txtName"))
        Assert.Contains("name=""btnSave""", b.Html)
        Assert.DoesNotContain("name=""btnUpdate""", b.Html)
        Assert.Equal({"A1"}, b.Codes())
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheItem()
        Dim b = WithTwoItems()
        b.Post("__EVENTTARGET", b.Link("lnkDeleted", 0))
        Assert.Equal({"B2"}, b.Codes())
        ' Reloading by GET checks that the deletion was stored, not only rendered in the postback.
        b.Open(b.Url.PathAndQuery)
        Assert.Equal({"B2"}, b.Codes())
    End Sub

    <Fact>
    Public Sub FailedSaveAlertsAndLeadsBackToThePage()
        Dim dept As String = Nothing
        Dim b = SignedIn(dept)
        ' 99999999999 is above the Integer maximum of 2,147,483,647, so the save fails.
        Save(b, "A1", "99999999999")
        Assert.Contains("<script>alert('", b.Html)
        Assert.Contains("window.location='Cash.aspx?ProductDeptID=" & dept & "&CashTypeID=2'</script>", b.Html)
        b.Open(Page(dept))
        ' The failed save left no item behind.
        Assert.Empty(b.Codes())
    End Sub

End Class
