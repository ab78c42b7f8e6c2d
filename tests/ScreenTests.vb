''' <summary>
''' Each test opens the form through the fixture, drives it by toolbar and button clicks, raised key
''' and focus events, and cell edits, and then checks both the controls and the rows written to
''' glmast, ictran and gltran. Dialogs are answered from the Answers queue, and their texts are
''' compared against Shown in order. The expected names, descriptions, list counts and pack sizes
''' rely on master rows (parties, accounts, items, projects) that Begin leaves in place. Several
''' tests first save vouchers through NewVoucher and then reopen the form, so each depends on the
''' numbering restart done in Begin.
''' </summary>
Public Class ScreenTests
    Inherits ScreenFixture

    <Test> Public Sub StartShowsTitleProjectsLatestVoucherAndRights()
        Open()
        NewVoucher("C001", "IT01", 1)
        NewVoucher("C002", "IT02", 2)
        f.Dispose()
        sAccess = "1110"
        Open()
        ' The expected title ends with a space, so the comparison is exact.
        Assert.AreEqual("Stock Return @ Test Co (TESTER) ", f.Text)
        Assert.AreEqual("SRT", Box("vochtype").Text)
        Assert.AreEqual(Number(2), Box("vochno").Text)
        Assert.AreEqual("C002", Box("corrcode").Text)
        ' Opening selects the latest voucher and loads two project entries. With this sAccess
        ' value, only New, Edit and Cancel are enabled.
        Assert.AreEqual(2, CType(Box("projdesc"), ComboBox).Items.Count)
        Assert.IsTrue(Button("cmdNew").Enabled And Button("cmdEdt").Enabled And Button("cmdDel").Enabled)
        Assert.IsFalse(Button("cmdPrvw").Enabled Or Button("cmdPrnt").Enabled Or Button("cmdSav").Enabled)
    End Sub

    <Test> Public Sub LinkedVoucherOpens()
        Open()
        Dim first As String = NewVoucher("C001", "IT01", 1)
        NewVoucher("C002", "IT02", 2)
        f.Dispose()
        ' Clears iscancel on the first voucher before it is opened through sLinkDoc.
        exec_sql(dsnCompType, dsnCompStr, "update glmast set iscancel=null where vochno=@p0", first)
        sLinkDoc = first
        Open()
        Assert.AreEqual(first, Box("vochno").Text)
        Assert.AreEqual("Alpha Traders", Box("corrdesc").Text)
        Assert.AreEqual("IT01", Lines().Rows(0).Cells("itemcode").Value)
        Assert.IsTrue(Button("cmdEdt").Enabled)
        f.Dispose()
        ' A linked number with a trailing quote opens no voucher: the party stays blank and Edit
        ' stays disabled.
        sLinkDoc = first & "'"
        Open()
        Assert.AreEqual("", Box("corrcode").Text)
        Assert.IsFalse(Button("cmdEdt").Enabled)
    End Sub

    <Test> Public Sub NewAndSaveWritesVoucherLinesAndLedger()
        Open()
        Click("cmdNew")
        Assert.AreEqual("**NEW**", Box("vochno").Text)
        Assert.AreEqual(Date.Today, CType(Box("vochdate"), DateTimePicker).Value.Date)
        Box("corrcode").Text = "C001"
        Box("refno").Text = "PO-7"
        Box("remarks").Text = "damaged"
        Box("projdesc").Text = "Warehouse"
        AddLine("IT01", 5)
        AddLine("IT02", 3)
        Click("cmdSav")
        Assert.AreEqual(Number(1), Box("vochno").Text)
        ' A successful save raises no dialog at all.
        Assert.AreEqual(0, Shown.Count)

        Dim m As DataTable = Rows("select vochpref,vochsuff,corrcode,refno,remarks,projcode,entruser from glmast")
        ' The prefix is the yyMM part and the suffix is the running count, 1 here. Project
        ' "Warehouse" is stored as code 2.
        Assert.AreEqual({Format(Date.Today, "yyMM"), 1D, "C001", "PO-7", "damaged", 2, "TESTER"}, m.Rows(0).ItemArray)
        Dim t As DataTable = Rows("select tranno,locacode,itemcode,qty from ictran where vochno='" & Number(1) & "' order by tranno")
        Assert.AreEqual(2, t.Rows.Count)
        Assert.AreEqual({2, 1, "IT02", 3D}, t.Rows(1).ItemArray)
        Dim g As DataTable = Rows("select tranno,acctcode,drcrtype,projcode from gltran order by tranno")
        ' Two lines give three ledger rows: the party is credited with project 0, and S001 and
        ' S002 are debited with project 2.
        Assert.AreEqual(3, g.Rows.Count)
        Assert.AreEqual({1, "C001", "C", 0}, g.Rows(0).ItemArray)
        Assert.AreEqual({2, "S001", "D", 2}, g.Rows(1).ItemArray)
        Assert.AreEqual({3, "S002", "D", 2}, g.Rows(2).ItemArray)
        Assert.IsTrue(Button("cmdEdt").Enabled)
        Click("cmdNew")
        ' New clears the project chosen for the previous voucher.
        Assert.IsNull(CType(Box("projdesc"), ComboBox).SelectedValue)
    End Sub

    <Test> Public Sub SaveRefusesNoLinesAndBlankPartyAndAFailedSaveWritesNothing()
        Open()
        Click("cmdNew")
        Box("corrcode").Text = "C001"
        Click("cmdSav")
        Box("corrcode").Text = ""
        AddLine("IT01", 1)
        Click("cmdSav")
        ' No answers are queued, so both boxes are just closed and neither save writes anything.
        Assert.AreEqual({"No Child Transactions exist, save will not process further", "Invalid Party Code, Document cannot be Saved!"}, Shown)
        Box("corrcode").Text = "C001"
        ' An item code too long for the database makes the write fail. The message starts "Saving
        ' Failed", glmast stays empty and the number stays **NEW**.
        Lines().Rows(0).Cells("itemcode").Value = "IT01-AND-A-LONGER-TAIL"
        Click("cmdSav")
        StringAssert.StartsWith("Saving Failed", Shown(2))
        Assert.AreEqual(0, Rows("select * from glmast").Rows.Count)
        Assert.AreEqual("**NEW**", Box("vochno").Text)
        Lines().Rows(0).Cells("itemcode").Value = "IT01"
        Click("cmdSav")
        ' After the failure, the corrected save still receives suffix 1.
        Assert.AreEqual({Number(1), 1D}, Rows("select vochno,vochsuff from glmast").Rows(0).ItemArray)
    End Sub

    <Test> Public Sub EditAndSaveRewritesLines()
        Open()
        Dim no As String = NewVoucher("C001", "IT01", 5, "IT02", 3)
        ' An extra line under branch 2 shares the voucher number, and the line checks below count
        ' only branch 1.
        exec_sql(dsnCompType, dsnCompStr, "insert into ictran(brancode,vochtype,vochno,tranno,itemcode,qty) values (2,'SRT',@p0,1,'IT01',9)", no)
        Click("cmdEdt")
        Box("corrcode").Text = "C003"
        Lines().Rows(0).Cells("qty").Value = 7
        Lines().CurrentCell = Lines().Rows(1).Cells("itemcode")
        CType(Box("BDel"), Button).PerformClick()
        Click("cmdSav")
        Assert.AreEqual(no, Box("vochno").Text)
        Assert.AreEqual(1, Rows("select * from glmast").Rows.Count)
        Assert.AreEqual("C003", Rows("select corrcode from glmast").Rows(0)(0))
        Dim t As DataTable = Rows("select itemcode,qty from ictran where brancode=1")
        Assert.AreEqual(1, t.Rows.Count)
        Assert.AreEqual({"IT01", 7D}, t.Rows(0).ItemArray)
        ' One remaining line plus the party gives two ledger rows.
        Assert.AreEqual(2, Rows("select * from gltran").Rows.Count)
    End Sub

    <Test> Public Sub UndoDiscardsTheEdit()
        Open()
        NewVoucher("C001", "IT01", 5)
        Click("cmdEdt")
        Box("corrcode").Text = "C002"
        AddLine("IT02", 1)
        ' Undo reloads the saved voucher and drops both the party change and the added line.
        Click("cmdRev")
        Assert.AreEqual("C001", Box("corrcode").Text)
        Assert.AreEqual(1, Lines().Rows.Count)
        Assert.AreEqual("C001", Rows("select corrcode from glmast").Rows(0)(0))
        Assert.IsTrue(Button("cmdEdt").Enabled)
    End Sub

    <Test> Public Sub CancelAsksThenMarksAllThreeTables()
        Open()
        Dim no As String = NewVoucher("C001", "IT01", 5)
        ' Sums the rows flagged cancelled across the three tables. One voucher with one line gives
        ' 1 + 1 + 2 = 4, since gltran holds the party row and the line row.
        Dim cancelled As String = "select (select count(*) from glmast where iscancel=1)+(select count(*) from ictran where iscancel=1)+(select count(*) from gltran where iscancel=1)"
        Answers.Enqueue("No")
        Click("cmdDel")
        Assert.AreEqual(0, Rows(cancelled).Rows(0)(0))
        Answers.Enqueue("Yes")
        Answers.Enqueue("OK")
        Click("cmdDel")
        ' "Seccessfully" is spelt as the screen shows it, so the exact comparison holds.
        Assert.AreEqual({"Are You Sure, Cancel this document ?", "Are You Sure, Cancel this document ?", "Document Cancelled Seccessfully!"}, Shown)
        Assert.AreEqual(4, Rows(cancelled).Rows(0)(0))
        Assert.AreEqual("TESTER", Rows("select cancuser from glmast").Rows(0)(0))
        Click("cmdNext")
        Assert.AreEqual(no, Box("vochno").Text)
        ' The cancelled voucher shows its cancel mark, and Edit and Cancel are disabled.
        Assert.IsTrue(Box("isCancel").Visible)
        Assert.IsFalse(Button("cmdEdt").Enabled Or Button("cmdDel").Enabled)
    End Sub

    <Test> Public Sub PreviousAndNextMoveBetweenVouchers()
        Open()
        NewVoucher("C001", "IT01", 1)
        NewVoucher("C002", "IT01", 1)
        NewVoucher("C003", "IT01", 1)
        Dim seen As New List(Of String)
        For Each b As String In {"cmdPrev", "cmdPrev", "cmdPrev", "cmdNext", "cmdNext", "cmdNext"}
            Click(b)
            seen.Add(Box("vochno").Text & Box("corrcode").Text)
        Next
        ' From voucher 3, Previous stops at 1 and Next stops at 3; a click at either end leaves
        ' the voucher unchanged.
        Assert.AreEqual({Number(2) & "C002", Number(1) & "C001", Number(1) & "C001", Number(2) & "C002", Number(3) & "C003", Number(3) & "C003"}, seen)
    End Sub

    <Test> Public Sub FindOpensTheVoucherPickedInTheList()
        Open()
        Dim first As String = NewVoucher("C001", "IT01", 1)
        NewVoucher("C002", "IT01", 1)
        ' The empty reply closes the list without a pick, so the latest voucher stays on screen.
        Answers.Enqueue("")
        Click("cmdFind")
        Assert.AreEqual(Number(2), Box("vochno").Text)
        Answers.Enqueue(first)
        Click("cmdFind")
        Assert.AreEqual(first, Box("vochno").Text)
        Assert.AreEqual("C001", Box("corrcode").Text)
        Assert.AreEqual({"OEUpdtSRT : vochno (2)", "OEUpdtSRT : vochno (2)"}, Shown)
    End Sub

    <Test> Public Sub PartyLookupByButtonAndF2()
        Open()
        Click("cmdNew")
        Box("corrcode").Text = "gam"
        Answers.Enqueue("C003")
        ' The typed text narrows the list: "gam" leaves one party, while an empty box lists all
        ' six.
        Raise(Box("corrcode"), "OnKeyDown", New KeyEventArgs(Keys.F2))
        Assert.AreEqual("C003", Box("corrcode").Text)
        Box("corrcode").Text = ""
        Answers.Enqueue("C002")
        CType(Box("h_corrcode"), Button).PerformClick()
        Assert.AreEqual("C002", Box("corrcode").Text)
        Box("cartcode").Text = "expense"
        Answers.Enqueue("E001")
        Raise(Box("cartcode"), "OnKeyDown", New KeyEventArgs(Keys.F2))
        Assert.AreEqual("E001", Box("cartcode").Text)
        Assert.AreEqual({"OEUpdtSRT : custcode (1)", "OEUpdtSRT : custcode (6)", "OEUpdtSRT : acctcode (1)"}, Shown)
    End Sub

    <Test> Public Sub F2OnItemCodeCellPicksTheItem()
        Open()
        Click("cmdNew")
        Box("corrcode").Text = "C001"
        ' Quantity is left empty; it is set only after the item is picked.
        AddLine("sham", Nothing)
        Lines().CurrentCell = Lines().Rows(0).Cells("qty")
        ' F2 on the quantity cell opens no list: Shown ends up holding only the item lookup.
        Raise(Lines(), "OnKeyDown", New KeyEventArgs(Keys.F2))
        Lines().CurrentCell = Lines().Rows(0).Cells("itemcode")
        Answers.Enqueue("IT02")
        Raise(Lines(), "OnKeyDown", New KeyEventArgs(Keys.F2))
        With Lines().Rows(0)
            ' Picking fills the description and the pack size, 24, from the item.
            Assert.AreEqual({"IT02", "Shampoo Bottle", 24D}, { .Cells("itemcode").Value, .Cells("itemdesc").Value, .Cells("packsize").Value})
            .Cells("qty").Value = 2
        End With
        Assert.AreEqual({"OEUpdtSRT : itemcode (1)"}, Shown)
        Click("cmdSav")
        Assert.AreEqual("IT02", Rows("select itemcode from ictran").Rows(0)(0))
    End Sub

    <Test> Public Sub ListViewFiltersAndDoubleClickOpens()
        Open()
        Dim first As String = NewVoucher("C001", "IT01", 1)
        Dim second As String = NewVoucher("C002", "IT02", 1, "IT01", 2)
        Click("cmdList")
        Dim grid As DataGridView = Box("FindGrid")
        Dim found = Function() String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(1).Value))
        CType(Box("FindNow"), Button).PerformClick()
        ' The list holds one row per voucher line, so the two-line second voucher appears twice.
        Assert.AreEqual(first & "," & second & "," & second, found())
        ' Mid(second, 5) is the four-digit count after yyMM, e.g. "0002" for Number(2).
        For Each search As String() In {({"findvochno", Mid(second, 5)}), ({"Findacctcode", "C002"}), ({"FindAcct", "Beta"}), ({"finditemcode", "IT02"}), ({"FindItem", "Shampoo"})}
            Box(search(0)).Text = search(1)
            ' Header filters keep both of the second voucher's rows; item filters keep only the
            ' matching line.
            Assert.AreEqual(second & If(search(0).StartsWith("finditem", StringComparison.OrdinalIgnoreCase), "", "," & second), found(), search(0))
            Box(search(0)).Text = ""
        Next
        Box("Findacctcode").Text = "C001"
        grid.CurrentCell = grid.Rows(0).Cells(1)
        Raise(grid, "OnDoubleClick", EventArgs.Empty)
        Assert.AreEqual(first, Box("vochno").Text)
        ' Double-clicking a listed row opens that voucher and switches back to the first tab.
        Assert.AreEqual("TabPage1", CType(Box("TabControl1"), TabControl).SelectedTab.Name)
    End Sub

    <Test> Public Sub LeavingCodeBoxesShowsDescriptionOrInvalidCode()
        Open()
        Box("corrcode").Text = "NOPE"
        ' Before New, leaving the party box with an unknown code raises no message.
        Raise(Box("corrcode"), "OnLostFocus", EventArgs.Empty)
        Assert.AreEqual(0, Shown.Count)
        Click("cmdNew")
        For Each pair As String() In {({"corrcode", "corrdesc", "C002", "Beta Stores"}), ({"cartcode", "cartdesc", "E001", "Cartage Expense"})}
            Box(pair(0)).Text = "ZZZ"
            Answers.Enqueue("OK")
            Shown.Clear()
            Raise(Box(pair(0)), "OnLostFocus", EventArgs.Empty)
            ' An unknown code clears the description and shows the invalid-code message; a known
            ' one fills the description silently.
            Assert.AreEqual("", Box(pair(1)).Text)
            ' The window manager may hand focus back and forth once more: the message can repeat.
            CollectionAssert.Contains(Shown, "Invalid Code, Please re-enter correct one!")
            Box(pair(0)).Text = pair(2)
            Shown.Clear()
            Raise(Box(pair(0)), "OnLostFocus", EventArgs.Empty)
            Assert.AreEqual(pair(3), Box(pair(1)).Text)
            Assert.IsEmpty(Shown)
        Next
    End Sub

    <Test> Public Sub TotalsSumTheLinesAndCartage()
        Open()
        Click("cmdNew")
        Box("corrcode").Text = "C001"
        AddLine("IT01", 4)
        AddLine("IT02", 1)
        For Each v As Integer() In {({0, 100, 10, 5, 95}), ({1, 50, 0, 0, 50})}
            With Lines().Rows(v(0))
                .Cells("amount").Value = v(1)
                .Cells("discamnt").Value = v(2)
                .Cells("staxamnt").Value = v(3)
                .Cells("netamnt").Value = v(4)
            End With
        Next
        Box("cartamnt").Text = "20"
        Dim totals = Function() String.Join(" ", {"tamount", "tdiscamnt", "tstaxamnt", "tnetamnt", "GNetAmnt"}.Select(Function(n) Box(n).Text))
        ' The line nets are 95 + 50 = 145; adding cartage 20 gives 165.
        Assert.AreEqual("150.00 10.00 5.00 145.00 165.00", totals())
        Lines().CurrentCell = Lines().Rows(1).Cells("itemcode")
        CType(Box("BDel"), Button).PerformClick()
        ' Deleting the second line leaves 95, and 95 + 20 = 115.
        Assert.AreEqual("100.00 10.00 5.00 95.00 115.00", totals())
        Lines().Rows(0).Cells("netamnt").Value = 1
        Click("cmdSav")
        ' The stored net is 95 (100 − 10 + 5), not the 1 typed into the cell, and the totals are
        ' unchanged after saving.
        Assert.AreEqual({95D, 0.25D}, Rows("select netamnt,costrate from ictran").Rows(0).ItemArray)
        Assert.AreEqual("100.00 10.00 5.00 95.00 115.00", totals())
    End Sub

    <Test> Public Sub PreviewShowsTheVoucherLines()
        Open()
        NewVoucher("C001", "IT02", 1, "IT01", 2)
        Click("cmdPrvw")
        ' The preview grid lists items in entry order: IT02, then IT01.
        Assert.AreEqual({"Stock Return: IT02,IT01"}, Shown)
    End Sub

    <Test> Public Sub PrintWritesTheVoucherAndItsLines()
        Open()
        Dim no As String = NewVoucher("C002", "IT01", 1, "IT02", 2)
        Dim printed As New IO.StringWriter
        Dim stdout As IO.TextWriter = Console.Out
        ' The printer writes to standard output, so the output is captured, and then restored even
        ' if the click throws.
        Console.SetOut(printed)
        Try
            Click("cmdPrnt")
        Finally
            Console.SetOut(stdout)
        End Try
        ' Splitting on LF and trimming tolerates CRLF endings. The expected three lines are the
        ' report's file name plus one line per voucher line, each starting with the voucher
        ' number.
        Dim lines As String() = printed.ToString.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.AreEqual("OEUpdtSRT.rpt", lines(0).Trim)
        Assert.AreEqual(3, lines.Length)
        StringAssert.StartsWith(no, lines(1))
        StringAssert.Contains("IT01", lines(1))
        StringAssert.Contains("IT02", lines(2))
    End Sub

    <Test> Public Sub QuantityCellTakesDigitsAndOnePoint()
        Open()
        Click("cmdNew")
        AddLine("IT01", Nothing)
        Lines().CurrentCell = Lines().Rows(0).Cells("qty")
        Lines().BeginEdit(True)
        Dim editor As Control = Lines().EditingControl
        ' Raising OnKeyPress inserts no text, so the test appends each key the handler lets
        ' through. The "a" and the second "." are refused, leaving "1.5".
        For Each key As Char In "1a.5."
            Dim e As New KeyPressEventArgs(key)
            Raise(editor, "OnKeyPress", e)
            If Not e.Handled Then editor.Text &= key
        Next
        Assert.AreEqual("1.5", editor.Text)
    End Sub

    <Test> Public Sub EnterMovesToTheNextFieldAndCloseClosesTheForm()
        Open()
        Click("cmdNew")
        Box("refno").Focus()
        Dim loopContext As New ApplicationContext
        Dim stopper As New Timer With {.Interval = 500}
        AddHandler stopper.Tick, Sub()
                                     stopper.Stop()
                                     loopContext.ExitThread()
                                 End Sub
        stopper.Start()
        SendKeys.Send("{ENTER}")
        ' SendKeys needs a running message loop; this loop ends after 500 ms, once the Enter has
        ' moved focus off refno.
        Application.Run(loopContext)
        Assert.AreNotSame(Box("refno"), f.ActiveControl)
        Click("cmdExt")
        Assert.IsTrue(f.IsDisposed)
    End Sub

End Class
