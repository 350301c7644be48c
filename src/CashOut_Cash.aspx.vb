Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class CashOut_Cash
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared data-access helper, passed with objCnn into every ClsCashInOut call; objCnn is
    ''' replaced in Page_Load by the connection EstablishConnection returns, and closed in
    ''' Page_Unload.
    ''' </summary>
    Private objDB As New POSMySQL.POSControl.CDBUtil
    Private objCnn As New MySql.Data.MySqlClient.MySqlConnection
    ''' <summary>
    ''' Counts data rows bound during this request so gvResult_RowDataBound can give row n the
    ''' argument n. It starts at 0 on each request, and each handler here binds the grid at most
    ''' once, so the numbers match the DataKeys indexes that gvResult_RowCommand reads.
    ''' </summary>
    Private Index As Int32 = 0

    ''' <summary>
    ''' The connection is opened on every request that passes the check, including postbacks,
    ''' because the click and row-command handlers use objCnn. The header and grid are filled only
    ''' on the first request; later requests keep them from view state unless a handler rebinds.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If User.Identity.IsAuthenticated <= 0 Then
            ' The session value is compared as a number; a missing value converts to zero and also
            ' redirects.
            If Session("StaffID") <= 0 Then Response.Redirect("Logout.aspx")
            objCnn = objDB.EstablishConnection
            If Not Page.IsPostBack Then
                ShowCashDept()
                ShowCash()


            End If
        End If
    End Sub

    Protected Sub Page_Unload(sender As Object, e As System.EventArgs) Handles Me.Unload
        objCnn.Close()
    End Sub

    ''' <summary>
    ''' Builds the heading from the first row as "code : name(type)", for example code "D1", name
    ''' "Float" and type "Cash" give "D1 : Float(Cash)". With no rows the heading is left empty.
    ''' </summary>
    Sub ShowCashDept()
        Dim dt As DataTable
        dt = pRoMiseCashInCashOutClass.ClsCashInOut.ListCashDept(objDB, objCnn, Request.QueryString("ProductDeptID"), 0)

        If dt.Rows.Count > 0 Then
            ProductDeptName.InnerHtml = dt.Rows(0)("ProductDeptCode") & " : " & dt.Rows(0)("ProductDeptName") & "(" & dt.Rows(0)("CashTypeName") & ")"
        Else
            ProductDeptName.InnerHtml = ""
        End If
    End Sub

    ''' <summary>
    ''' Lists the sub-departments for the department in the query string. gvResult_RowCommand passes
    ''' a row id in the same position as the -1 and reads only the first returned row.
    ''' </summary>
    Sub ShowCash()
        Dim dt As DataTable
        dt = pRoMiseCashInCashOutClass.ClsCashInOut.ListCashSubDept(objDB, objCnn, Request.QueryString("ProductDeptID"), -1)
        If dt.Rows.Count > 0 Then
            gvResult.DataSource = dt
            gvResult.DataBind()
        Else
            ShowNoResultFound(dt, gvResult)
        End If
    End Sub

    ''' <summary>
    ''' The blank row lets the GridView render its header and one body row. That row's cells are
    ''' then replaced by a single red "No Data." cell spanning every declared column, for example
    ''' ColumnSpan 5 for five columns. The blank row is added to the passed table itself.
    ''' </summary>
    Private Sub ShowNoResultFound(ByVal source As DataTable, ByVal gv As GridView)
        source.Rows.Add(source.NewRow())
        gv.DataSource = source
        gv.DataBind()

        Dim totalcol As Integer = gv.Columns.Count
        gv.Rows(0).Cells.Clear()
        gv.Rows(0).Cells.Add(New TableCell())
        gv.Rows(0).Cells(0).ColumnSpan = totalcol
        gv.Rows(0).Cells(0).HorizontalAlign = HorizontalAlign.Center
        gv.Rows(0).Cells(0).ForeColor = System.Drawing.Color.Red
        gv.Rows(0).Cells(0).Text = "No Data."
    End Sub

    ''' <summary>
    ''' Inserts using the department and cash type from the query string, then rebinds the grid and
    ''' clears the inputs. Any exception shows an alert and sends the browser to Cash.aspx with both
    ''' ids URL-encoded.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        Try
            Dim msg As String = ""
            pRoMiseCashInCashOutClass.ClsCashInOut.InsertCashSubDept(objDB, objCnn, Request.QueryString("ProductDeptID"), txtCode.Text, txtName.Text, Request.QueryString("CashTypeID"), txtOrdering.Text, txtDescript.Text, msg)
            ShowCash()
            txtName.Text = ""
            txtDescript.Text = ""
            txtCode.Text = ""
            txtOrdering.Text = ""
        Catch ex As Exception
            ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('เกิดข้อผิดพลาดในการบันทึกข้อมูล');window.location='Cash.aspx?ProductDeptID=" & Server.UrlEncode(Request.QueryString("ProductDeptID")) & "&CashTypeID=" & Server.UrlEncode(Request.QueryString("CashTypeID")) & "'</script>", False)
        End Try
    End Sub

    ''' <summary>
    ''' CommandArgument holds the row position set in gvResult_RowDataBound, and DataKeys turns it
    ''' into the record id. Storing the id in Hidden1 keeps it across the postback that
    ''' btnUpdate_Click needs.
    ''' </summary>
    Protected Sub gvResult_RowCommand(sender As Object, e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles gvResult.RowCommand
        Dim intid As Integer = CInt(gvResult.DataKeys(Int32.Parse(e.CommandArgument.ToString())).Value)
        Hidden1.Value = intid
        If e.CommandName = "cmEdit" Then
            Dim dt As DataTable
            dt = pRoMiseCashInCashOutClass.ClsCashInOut.ListCashSubDept(objDB, objCnn, Request.QueryString("ProductDeptID"), intid)
            ' Each database null becomes an empty text box. The buttons switch to update mode even
            ' when no row comes back.
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)("ProductCode")) Then
                    txtCode.Text = dt.Rows(0)("ProductCode").ToString()
                Else
                    txtCode.Text = ""
                End If

                If Not IsDBNull(dt.Rows(0)("ProductName")) Then
                    txtName.Text = dt.Rows(0)("ProductName").ToString()
                Else
                    txtName.Text = ""
                End If


                If Not IsDBNull(dt.Rows(0)("ProductOrdering")) Then
                    txtOrdering.Text = dt.Rows(0)("ProductOrdering").ToString()
                Else
                    txtOrdering.Text = ""
                End If

                If Not IsDBNull(dt.Rows(0)("ProductDesp")) Then
                    txtDescript.Text = dt.Rows(0)("ProductDesp").ToString()
                Else
                    txtDescript.Text = ""
                End If

            End If
            btnUpdate.Visible = True
            btnCancel.Visible = True
            btnSave.Visible = False
        ElseIf e.CommandName = "cmDeleted" Then
            ' After a delete the grid is rebound and the form goes back to add mode, so a pending
            ' edit is dropped.
            Try
                pRoMiseCashInCashOutClass.ClsCashInOut.DeletedCashSubDept(objDB, objCnn, intid)
                ShowCash()
                txtName.Text = ""
                txtDescript.Text = ""
                txtCode.Text = ""
                txtOrdering.Text = ""
                btnSave.Visible = True
                btnCancel.Visible = False
                btnUpdate.Visible = False
            Catch ex As Exception
                ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('Error !!!');window.location='Cash.aspx?ProductDeptID=" & Server.UrlEncode(Request.QueryString("ProductDeptID")) & "&CashTypeID=" & Server.UrlEncode(Request.QueryString("CashTypeID")) & "'</script>", False)
            End Try
        End If
    End Sub

    Protected Sub gvResult_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles gvResult.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim lnkEdit As LinkButton = DirectCast(e.Row.Cells(0).FindControl("lnkEdit"), LinkButton)
            Dim lnkDeleted As LinkButton = DirectCast(e.Row.Cells(0).FindControl("lnkDeleted"), LinkButton)
            ' The edit and delete links share the row's position, so one DataKeys lookup serves
            ' both commands.
            lnkEdit.CommandArgument = Index.ToString()
            ' Returning false from the confirm dialog stops the link's postback, so no delete
            ' command is raised.
            lnkDeleted.Attributes.Add("onclick", "javascript:return confirm('Do you want to delete?')")
            lnkDeleted.CommandArgument = Index.ToString()
            Index += 1
        End If
    End Sub

    ''' <summary>
    ''' Restores add mode: the grid is rebound, the inputs are cleared and only Save is shown.
    ''' </summary>
    Protected Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        ShowCash()
        txtName.Text = ""
        txtDescript.Text = ""
        txtCode.Text = ""
        txtOrdering.Text = ""
        btnSave.Visible = True
        btnCancel.Visible = False
        btnUpdate.Visible = False
    End Sub

    Protected Sub btnUpdate_Click(sender As Object, e As System.EventArgs) Handles btnUpdate.Click
        Try
            ' Hidden1.Value is the id stored by the last cmEdit command. On failure the page shows
            ' the same alert and redirect as btnSave_Click.
            pRoMiseCashInCashOutClass.ClsCashInOut.UpdateCashSubDept(objDB, objCnn, Request.QueryString("ProductDeptID"), Hidden1.Value, txtCode.Text, txtName.Text, txtOrdering.Text, txtDescript.Text)
            ShowCash()
            txtName.Text = ""
            txtDescript.Text = ""
            txtCode.Text = ""
            txtOrdering.Text = ""
            btnSave.Visible = True
            btnCancel.Visible = False
            btnUpdate.Visible = False
        Catch ex As Exception
            ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('เกิดข้อผิดพลาดในการบันทึกข้อมูล');window.location='Cash.aspx?ProductDeptID=" & Server.UrlEncode(Request.QueryString("ProductDeptID")) & "&CashTypeID=" & Server.UrlEncode(Request.QueryString("CashTypeID")) & "'</script>", False)
        End Try
    End Sub

End Class
