' Manages the item-line grid, account-code lookups, voucher search and report output for one
' voucher type on this form. The account code boxes fill in their description from glaccts when
' they lose focus, and F2 or a help button replace the code with whatever HelpShow returns. The
' search tab rebuilds a filtered query over glmast vouchers and their ictran lines after every
' filter change, and double-clicking a result loads that voucher number in view mode.
' SetupGridView defines the column order and names that PopulateDataGridView, BAdd_Click and
' RefrTotal rely on by position or by name. LoadReport feeds one voucher into a Crystal report for
' preview or printing.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Partial Public Class OEUpdtSRT
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' F2 only works while AddMode is 1 or more, so a voucher opened from the search grid (AddMode
    ''' cleared) can't have its code changed this way. This box passes "custcode" as HelpShow's
    ''' first argument, while the cartcode box passes "acctcode".
    ''' </summary>
    Private Sub corrcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles corrcode.KeyDown
        If AddMode >= 1 Then
            If e.KeyCode = Windows.Forms.Keys.F2 Then
                ' Whatever HelpShow returns replaces the text, including a blank. Focus is then
                ' set back on the box, so its LostFocus lookup runs again when the user moves on.
                corrcode.Text = HelpShow("custcode", Me.Name, corrcode.Text, "acctcode", "")
                corrcode.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes corrdesc from the branch's chart of accounts. It runs on every focus loss, in view
    ''' mode too, so loading a voucher and tabbing through still shows the description.
    ''' </summary>
    Private Sub corrcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles corrcode.LostFocus
        Dim dt As DataTable
        corrdesc.Text = ""
        ' A non-zero length counts as True, so the lookup runs only for a non-blank code. A blank
        ' code just clears the description. A code with no match in glaccts leaves the
        ' description blank and, while editing, asks for a correct code.
        If Len(Trim(corrcode.Text)) Then
            ' The account is matched within the current branch only. sBranCode goes into the SQL
            ' without quotes, so it must hold a numeric branch code. Single quotes in the typed
            ' code are doubled, e.g. A'1 becomes 'A''1'.
            mQuery = "Select * from glaccts where brancode=" & sBranCode & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
            dt = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)
            If dt.Rows.Count >= 1 Then
                ' Only the first matching row is used. A NULL description shows as blank instead
                ' of raising an error.
                corrdesc.Text = IIf(IsDBNull(dt.Rows(0)("acctdesc")) = True, "", dt.Rows(0)("acctdesc"))
            ElseIf Len(Trim(corrcode.Text)) <> 0 And AddMode >= 1 Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                corrcode.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' The button does the same thing as pressing F2 in cartcode, and likewise does nothing outside
    ''' add/edit mode.
    ''' </summary>
    Private Sub h_cartcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_cartcode.Click
        If AddMode >= 1 Then
            cartcode.Text = HelpShow("acctcode", Me.Name, cartcode.Text, "acctcode", "")
            cartcode.Focus()
        End If
    End Sub
    Private Sub cartcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cartcode.KeyDown
        If AddMode >= 1 Then
            If e.KeyCode = Windows.Forms.Keys.F2 Then
                cartcode.Text = HelpShow("acctcode", Me.Name, cartcode.Text, "acctcode", "")
                cartcode.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same validation as corrcode_LostFocus but for the cartcode/cartdesc pair. An unknown code
    ''' blocks leaving the box only while editing; in view mode the description is just left blank.
    ''' </summary>
    Private Sub cartcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cartcode.LostFocus
        Dim dt As DataTable
        cartdesc.Text = ""
        If Len(Trim(cartcode.Text)) Then
            mQuery = "Select * from glaccts where brancode=" & sBranCode & " and acctcode='" & Replace(cartcode.Text, "'", "''") & "' "
            dt = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)
            If dt.Rows.Count >= 1 Then
                cartdesc.Text = IIf(IsDBNull(dt.Rows(0)("acctdesc")) = True, "", dt.Rows(0)("acctdesc"))
            ElseIf Len(Trim(cartcode.Text)) <> 0 And AddMode >= 1 Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                cartcode.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Switching to TabPage2 raises its Enter event, and that runs the search.
    ''' </summary>
    Private Sub cmdList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdList.Click
        TabControl1.SelectedTab = TabPage2
    End Sub

    ''' <summary>
    ''' Builds and runs the search query from the current voucher type and the five filter boxes,
    ''' then binds the result to FindGrid. It restyles the grid on every call, which is harmless
    ''' because the same values are set each time.
    ''' </summary>
    Private Sub Find_Now()
        Dim cellStyle As DataGridViewCellStyle
        ' The header style object belongs to the grid, so changes made through this variable apply
        ' directly.
        cellStyle = FindGrid.ColumnHeadersDefaultCellStyle
        cellStyle.BackColor = Color.Navy
        cellStyle.ForeColor = Color.White
        cellStyle.Font = New Font(FindGrid.Font, FontStyle.Bold)
        cellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False

        End With
        ' The columns are aliased so that VoucherNo is the second column. FindGrid_DoubleClick
        ' reads the voucher number from cell index 1, so this order must be kept.
        mFindQuery = "select a.vochdate as Date,a.vochno as VoucherNo,a.corrcode as Id,c.acctdesc as Description,"
        mFindQuery &= "b.locacode,b.itemcode as ItemId,d.itemdesc as Item_Description,"
        mFindQuery &= "b.qty as Quantity,b.rate as Rate,b.amount as Amount,"
        mFindQuery &= "b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt "
        mFindQuery &= "from glmast a "
        ' A left join gives one result row per line item. A voucher with no ictran lines still
        ' appears once, with blank item columns.
        mFindQuery &= "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno "
        mFindQuery &= "left join glaccts c on c.brancode=a.brancode and c.acctcode=a.corrcode "
        mFindQuery &= "left join icitems d on d.itemcode=b.itemcode "
        ' Cancelled vouchers are left out. A NULL iscancel counts as not cancelled.
        mFindQuery &= "where (a.iscancel is null or a.iscancel<=0) "
        mFindQuery &= "and a.brancode=" & sBranCode & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
        ' Each filter is added only when its box is not blank, and each one matches a substring.
        ' For example, typing "steel" adds "and c.acctdesc like '%steel%'". Filters on item
        ' columns (b., d.) also drop vouchers that have no lines, because a NULL never matches
        ' LIKE.
        If Len(Trim(FindAcct.Text)) > 0 Then
            mFindQuery &= "and c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' "
        End If
        If Len(Trim(FindItem.Text)) > 0 Then
            mFindQuery &= "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
        End If
        If Len(Trim(finditemcode.Text)) > 0 Then
            mFindQuery &= "and b.itemcode like '%" & Replace(Trim(finditemcode.Text), "'", "''") & "%' "
        End If
        If Len(Trim(Findacctcode.Text)) > 0 Then
            mFindQuery &= "and a.corrcode like '%" & Replace(Trim(Findacctcode.Text), "'", "''") & "%' "
        End If
        If Len(Trim(findvochno.Text)) > 0 Then
            mFindQuery &= "and a.vochno like '%" & Replace(Trim(findvochno.Text), "'", "''") & "%' "
        End If
        mFindQuery &= "order by a.vochdate,a.vochno "
        ' The table is kept in dtFindHelpData, and the grid shows its DefaultView.
        dtFindHelpData = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mFindQuery)
        FindGrid.DataSource = dtFindHelpData.DefaultView

    End Sub
    ''' <summary>
    ''' Fires each time the search tab is entered, so the list reflects any saves made on the entry
    ''' tab.
    ''' </summary>
    Private Sub TabPage2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.Enter
        Find_Now()
    End Sub

    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub

    ''' <summary>
    ''' Loads the voucher from the double-clicked result into the entry tab in view mode.
    ''' </summary>
    Private Sub FindGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindGrid.DoubleClick
        Dim value As String = ""
        ' A row is used only when one is selected and it is not the grid's last row.
        If FindGrid.SelectedRows.Count > 0 AndAlso FindGrid.SelectedRows(0).Index <> FindGrid.Rows.Count - 1 Then
            With FindGrid
                ' Cell 1 is the VoucherNo alias from Find_Now's query.
                value = .SelectedRows(0).Cells(1).Value
            End With
            If Len(Trim(value)) Then
                ' vochno must be set before InitReco runs, and AddMode must be cleared before it,
                ' so InitReco sees the chosen voucher and view mode.
                vochno.Text = value
                ' Every handler guarded by AddMode >= 1 stops responding and the loaded voucher
                ' is shown in view mode.
                AddMode = VariantType.Empty
                TabControl1.SelectedTab = TabPage1
                InitReco()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of the five filter boxes reruns the full query on every keystroke. The filters combine
    ''' with AND, so narrowing one box never widens the result.
    ''' </summary>
    Private Sub FindAcct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAcct.TextChanged
        Find_Now()
    End Sub
    Private Sub FindItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindItem.TextChanged
        Find_Now()
    End Sub
    Private Sub FindAcctcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Findacctcode.TextChanged
        Find_Now()
    End Sub
    Private Sub Finditemcode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles finditemcode.TextChanged
        Find_Now()
    End Sub
    Private Sub Findvochno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findvochno.TextChanged
        Find_Now()
    End Sub


    Private Sub OEUpdtSRT_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Errors are suppressed only within this handler, and error handling is reset before it
        ' exits.
        On Error Resume Next


        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Appends a blank line to the item grid. Errors inside are ignored, and focus still moves to
    ''' the grid afterwards.
    ''' </summary>
    Private Sub BAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd.Click
        On Error Resume Next
        With DataGridView1
            ' The line number is taken before the row is added. With 3 existing rows, the new
            ' row's tranno is 4.
            .Rows.Add(New Object() {.Rows.Count + 1})
            ' Column index 1 is locacode, so each new line starts at location 1.
            .Rows(.Rows.Count - 1).Cells(1).Value = 1
        End With
        On Error GoTo 0
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Removes the current line and then recalculates the totals. If there is no current row, the
    ''' error is skipped and only the totals are refreshed.
    ''' </summary>
    Private Sub BDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel.Click
        On Error Resume Next
        If Not DataGridView1.CurrentRow.IsNewRow Then
            ' The remaining rows keep their existing tranno values; nothing renumbers them.
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If
        On Error GoTo 0
        RefrTotal()
    End Sub


    ''' <summary>
    ''' Rebuilds DataGridView1's 15 columns. Their order is the order of the value array in
    ''' PopulateDataGridView, and their Name values are the keys used by Cells("...") in the key
    ''' handler and RefrTotal.
    ''' </summary>
    Private Sub SetupGridView()
        Dim h_tranno As New DataGridViewTextBoxColumn
        Dim h_locacode As New DataGridViewTextBoxColumn
        Dim hb_locacode As New DataGridViewButtonColumn
        Dim itemcode As New DataGridViewTextBoxColumn
        Dim hb_itemcode As New DataGridViewButtonColumn
        Dim itemdesc As New DataGridViewTextBoxColumn
        Dim packsize As New DataGridViewNumericTextBoxColumn
        Dim qty As New DataGridViewNumericTextBoxColumn
        Dim rate As New DataGridViewNumericTextBoxColumn
        Dim amount As New DataGridViewNumericTextBoxColumn
        Dim discpct As New DataGridViewNumericTextBoxColumn
        Dim discamnt As New DataGridViewNumericTextBoxColumn
        Dim staxpct As New DataGridViewNumericTextBoxColumn
        Dim staxamnt As New DataGridViewNumericTextBoxColumn
        Dim netamnt As New DataGridViewNumericTextBoxColumn


        ' tranno is shown but can't be edited. Its values come from BAdd_Click or from the stored
        ' lines.
        With h_tranno
            .HeaderText = "#."
            .Width = 35
            .ValueType = GetType(Double)
            .DataPropertyName = "tranno"
            .Name = "tranno"
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With h_locacode
            .HeaderText = "Material Center"
            .ValueType = GetType(String)
            .DataPropertyName = "locacode"
            .Name = "locacode"
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' The button columns only show ">" and hold no data. PopulateDataGridView puts "" in their
        ' slots so the positions of the later values still line up.
        With hb_locacode
            .HeaderText = ">"
            .Text = ">"
            .DataPropertyName = "h_locacode"
            .Name = "h_locacode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With itemcode
            .HeaderText = "ItemCode"
            .DataPropertyName = "itemcode"
            .Name = "itemcode"
            .ValueType = GetType(String)
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With hb_itemcode
            .HeaderText = ">"
            .Text = ">"
            .DataPropertyName = "h_itemcode"
            .Name = "h_itemcode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With itemdesc
            .HeaderText = "Description"
            .DataPropertyName = "itemdesc"
            .Name = "itemdesc"
            .ValueType = GetType(String)
            .Width = (125)
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' packsize comes from icitems, which is why it is read-only. It is displayed without
        ' decimals, even though it accepts them.
        With packsize
            .HeaderText = "Pack Size"
            .DataPropertyName = "packsize"
            .Name = "packsize"
            .AllowDecimal = True
            .Width = 50
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
        End With

        With qty
            .HeaderText = "Quantity"
            .DataPropertyName = "qty"
            .Name = "qty"
            .AllowDecimal = True
            .Width = (75)
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        ' Rate, amount, discount, tax and net columns stay in the grid while hidden. RefrTotal
        ' still sums amount, discamnt, staxamnt and netamnt, so their values still drive the
        ' totals.
        With rate
            .HeaderText = "@Rate"
            .AllowDecimal = True
            .DataPropertyName = "rate"
            .Name = "rate"
            .Width = (75)
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
            .Visible = False        'new option boz [rate and amount entry]
        End With

        'new option boz [rate and amount entry]
        With amount
            .HeaderText = "Amount"
            .DataPropertyName = "amount"
            .Name = "amount"
            .AllowDecimal = True
            .Width = (75)
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
            .Visible = False 'new option boz
        End With

        With discpct
            .HeaderText = "Disc%"
            .DataPropertyName = "discpct"
            .Name = "discpct"
            .AllowDecimal = True
            .Width = (75)
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
            .Visible = False
        End With

        With discamnt
            .HeaderText = "Discount"
            .AllowDecimal = True
            .DataPropertyName = "discamnt"
            .Name = "discamnt"
            .Width = (75)
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
            .Visible = False
        End With

        With staxpct
            .HeaderText = "Stax%"
            .AllowDecimal = True
            .Width = (75)
            .DataPropertyName = "staxpct"
            .Name = "staxpct"
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
            .Visible = False
        End With

        With staxamnt
            .HeaderText = "SalesTax"
            .AllowDecimal = True
            .Width = (75)
            .DataPropertyName = "staxamnt"
            .Name = "staxamnt"
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
            .Visible = False
        End With

        With netamnt
            .HeaderText = "NetAmount"
            .AllowDecimal = True
            .Width = (75)
            .DataPropertyName = "netamnt"
            .Name = "netamnt"
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
            .Visible = False
        End With

        With DataGridView1
            ' Users can't add or delete rows directly, so rows come only from BAdd_Click,
            ' BDel_Click and PopulateDataGridView.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            ' Clearing first lets this method run on every reload without duplicating the columns.
            .Columns.Clear()

            .Columns.Add(h_tranno)
            .Columns.Add(h_locacode)
            .Columns.Add(hb_locacode)
            .Columns.Add(itemcode)
            .Columns.Add(hb_itemcode)
            .Columns.Add(itemdesc)
            .Columns.Add(packsize)
            .Columns.Add(qty)
            .Columns.Add(rate)
            .Columns.Add(amount)
            .Columns.Add(discpct)
            .Columns.Add(discamnt)
            .Columns.Add(staxpct)
            .Columns.Add(staxamnt)
            .Columns.Add(netamnt)
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Reloads the grid with the active lines of the voucher named by vochtype and vochno, in
    ''' tranno order.
    ''' </summary>
    Private Sub PopulateDataGridView()
        Dim tbl1 As DataTable
        Dim ctr As Integer
        ' Rows are cleared before SetupGridView clears and re-adds the columns, so nothing is left
        ' from the previous voucher.
        DataGridView1.Rows.Clear()
        Call SetupGridView()

        mQuery = "Select b.tranno,b.locacode,b.itemcode,c.itemdesc,c.packsize,"
        mQuery &= "b.qty,b.rate,b.amount,"
        mQuery &= "b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt "
        mQuery &= "From (ictran b "
        mQuery &= "left join icitems c on c.itemcode=b.itemcode) "
        ' Cancelled lines are skipped. As in the search, a NULL iscancel counts as active.
        mQuery &= "where (b.iscancel is null or b.iscancel<=0) "
        mQuery &= "and b.brancode=" & sBranCode & " and b.vochtype='" & Replace(vochtype.Text, "'", "''") & "' and b.vochno='" & Replace(vochno.Text, "'", "''") & "' "
        mQuery &= "order by b.tranno "


        tbl1 = DBFunctions.getdata(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery)

        For ctr = 0 To tbl1.Rows.Count - 1
            ' A stored line whose itemcode is NULL is not shown.
            If IsDBNull(tbl1.Rows(ctr).Item("itemcode")) = False Then

                ' Every value becomes a String in this array. NULL numbers become "0", and a NULL
                ' locacode becomes "0" too, while NULL item text becomes a single space. The two
                ' "" entries fill the button columns at indexes 2 and 4.
                Dim colData() = New String() _
       {IIf(IsDBNull(tbl1.Rows(ctr).Item("tranno")) = True, 0, tbl1.Rows(ctr).Item("tranno")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("locacode")) = True, 0, tbl1.Rows(ctr).Item("locacode")), _
       "", _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("itemcode")) = True, " ", tbl1.Rows(ctr).Item("itemcode")), _
       "", _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("itemdesc")) = True, " ", tbl1.Rows(ctr).Item("itemdesc")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("packsize")) = True, 0, tbl1.Rows(ctr).Item("packsize")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("qty")) = True, 0, tbl1.Rows(ctr).Item("qty")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("rate")) = True, 0, tbl1.Rows(ctr).Item("rate")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("amount")) = True, 0, tbl1.Rows(ctr).Item("amount")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("discpct")) = True, 0, tbl1.Rows(ctr).Item("discpct")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("discamnt")) = True, 0, tbl1.Rows(ctr).Item("discamnt")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("staxpct")) = True, 0, tbl1.Rows(ctr).Item("staxpct")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("staxamnt")) = True, 0, tbl1.Rows(ctr).Item("staxamnt")), _
       IIf(IsDBNull(tbl1.Rows(ctr).Item("netamnt")) = True, 0, tbl1.Rows(ctr).Item("netamnt"))}
                DataGridView1.Rows.Add(colData)

            End If
        Next ctr
    End Sub

    ''' <summary>
    ''' F2 in the itemcode cell, while editing, picks an item and fills its description and pack
    ''' size from icitems.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        Dim mitemcode As String
        Dim dt As DataTable
        If AddMode >= 1 And DataGridView1.CurrentCell IsNot Nothing Then
            If e.KeyCode = Windows.Forms.Keys.F2 And DataGridView1.CurrentCell.OwningColumn.Name = "itemcode" Then
                ' The cell's current value, trimmed, is passed as the starting text for the help.
                mitemcode = HelpShow("itemcode", Me.Name, Trim(DataGridView1.CurrentCell.Value), "itemcode", "")
                ' If the help returns a blank, the row is left unchanged.
                If Len(Trim(mitemcode)) <> 0 Then
                    ' The chosen code is passed as the @p0 parameter of this getdata overload
                    ' instead of being spliced into the SQL.
                    dt = getdata(dsnCompType, dsnCompStr, "select itemdesc,packsize from icitems where itemcode=@p0", mitemcode)
                    With DataGridView1.CurrentRow
                        .Cells("itemcode").Value = mitemcode
                        ' If the code is not found in icitems, the new itemcode is still stored,
                        ' but itemdesc and packsize keep their old values.
                        If dt.Rows.Count >= 1 Then
                            .Cells("itemdesc").Value = dt.Rows(0)("itemdesc")
                            .Cells("packsize").Value = dt.Rows(0)("packsize")
                        End If
                    End With
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a report document for the current voucher. The caller takes the returned document.
    ''' </summary>
    Private Function LoadReport() As ReportDocument
        Dim rpt As New ReportDocument
        mQuery = "select a.vochno,a.vochdate,a.corrcode,c.acctdesc,a.refno,a.remarks,p.projdesc,"
        mQuery &= "b.tranno,b.locacode,b.itemcode,d.itemdesc,d.packsize,b.qty "
        mQuery &= "from glmast a "
        ' This is an inner join, with cancelled lines excluded in the join itself, so a voucher
        ' with no active lines returns no rows at all.
        mQuery &= "join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno and (b.iscancel is null or b.iscancel<=0) "
        mQuery &= "left join glaccts c on c.brancode=a.brancode and c.acctcode=a.corrcode "
        mQuery &= "left join icitems d on d.itemcode=b.itemcode "
        mQuery &= "left join glprojects p on p.projcode=a.projcode "
        ' The three placeholders are filled in order by the getdata call below: branch code,
        ' voucher type, voucher number.
        mQuery &= "where a.brancode=@p0 and a.vochtype=@p1 and a.vochno=@p2 order by b.tranno"
        ' OEUpdtSRT.rpt is loaded from the application's startup folder.
        rpt.Load(IO.Path.Combine(Application.StartupPath, "OEUpdtSRT.rpt"))
        ' CInt raises an exception if sBranCode doesn't convert to an integer.
        rpt.SetDataSource(getdata(dsnCompType, dsnCompStr, mQuery, CInt(sBranCode), vochtype.Text, vochno.Text))
        Return rpt
    End Function

    ''' <summary>
    ''' Shows the report in a maximised modal window titled with sMenudesc.
    ''' </summary>
    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrvw.Click
        Dim viewer As New CrystalDecisions.Windows.Forms.CrystalReportViewer
        ' The Using block disposes the host form, and the viewer it contains, once ShowDialog
        ' returns.
        Using frm As New Form
            frm.Text = sMenudesc
            frm.WindowState = FormWindowState.Maximized
            viewer.Dock = DockStyle.Fill
            viewer.ReportSource = LoadReport()
            frm.Controls.Add(viewer)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        ' Prints one copy, uncollated. A start and end page of 0 and 0 prints all pages.
        LoadReport().PrintToPrinter(1, False, 0, 0)
    End Sub

    ''' <summary>
    ''' Setting Cancel stops the grid from raising its default error dialog when a cell value
    ''' doesn't fit its column's ValueType.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Sums four amount columns over every grid row, hidden columns included, and writes the totals
    ''' to the footer boxes.
    ''' </summary>
    Private Sub RefrTotal()
        Dim i As Integer
        Dim mamount, mdiscamnt, mstaxamnt, mnetamnt As Double
        For i = 0 To DataGridView1.Rows.Count - 1
            With DataGridView1.Rows(i)
                ' Val reads the raw cell value, not the formatted display text. An empty or
                ' non-numeric cell adds 0, and "1250.5" adds 1250.5.
                mamount = mamount + Val(.Cells("amount").Value)
                mdiscamnt = mdiscamnt + Val(.Cells("discamnt").Value)
                mstaxamnt = mstaxamnt + Val(.Cells("staxamnt").Value)
                mnetamnt = mnetamnt + Val(.Cells("netamnt").Value)
            End With
        Next i
        tamount.Text = Format(mamount, "#,##0.00")
        tdiscamnt.Text = Format(mdiscamnt, "#,##0.00")
        tstaxamnt.Text = Format(mstaxamnt, "#,##0.00")
        tnetamnt.Text = Format(mnetamnt, "#,##0.00")
        ' The grand total adds the cartamnt box to the line net total. For example, a net of 1000
        ' with cartamnt "150" shows "1,150.00".
        GNetAmnt.Text = Format(mnetamnt + Val(cartamnt.Text), "#,##0.00")
    End Sub

End Class
