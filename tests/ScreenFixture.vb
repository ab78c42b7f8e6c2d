Imports System.Reflection

''' <summary>
''' Opens the screen as the menu does (session globals, then the form) on the test database, and
''' answers its dialogs from a timer: each dialog takes the next queued answer, a button's text
''' for a message box, the first cell of the row to pick for a lookup list ("" closes it). Any
''' other window (the preview) is closed; what each showed is kept in Shown.
''' </summary>
<Apartment(Threading.ApartmentState.STA)>
Public MustInherit Class ScreenFixture

    ''' <summary>
    ''' The screen under test; Open replaces it without disposing the old one, and Finish disposes
    ''' whichever form is current.
    ''' </summary>
    Protected f As OEUpdtSRT
    ''' <summary>
    ''' Answer takes one reply per dialog it handles, including previews. When the queue is empty
    ''' the reply is "", so a message box with no empty-text button is just closed.
    ''' </summary>
    Protected ReadOnly Answers As New Queue(Of String)
    Protected ReadOnly Shown As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, including inside a dialog's modal loop. That
    ''' is how a dialog shown by a button click gets answered while PerformClick is still blocked.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 50}

    <SetUp> Public Sub Begin()
        dsnCompType = "PGSQL"
        dsnCompStr = "Host=localhost;Port=5433;Database=srt_test;Username=postgres"
        sBranCode = "1" : sUserId = "TESTER" : sCompName = "Test Co" : sAccess = "1111"
        sFormpara = "SRT" : sMenudesc = "Stock Return" : sLinkDoc = ""
        ' Emptying the three transaction tables restarts voucher numbering, so each test's first
        ' saved voucher is Number(1); exec_sql is checked to return "".
        Assert.AreEqual("", exec_sql(dsnCompType, dsnCompStr, "delete from glmast; delete from ictran; delete from gltran"))
        Answers.Clear()
        Shown.Clear()
        answerer.Start()
    End Sub

    <TearDown> Public Sub Finish()
        ' Stopping the timer before disposing keeps a late tick from searching a closing form.
        answerer.Stop()
        If f IsNot Nothing Then f.Dispose()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        ' Takes the most recently opened modal, visible form, so a dialog opened from another
        ' dialog is answered first.
        Dim dlg As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal And x.Visible)
        If dlg Is Nothing Then Return
        Dim reply As String = If(Answers.Count > 0, Answers.Dequeue(), "")
        ' A lookup list is recorded as its title plus its row count, e.g. "OEUpdtSRT : vochno
        ' (2)". It is then either closed unpicked or has the matching row double-clicked.
        If TypeOf dlg Is HelpForm Then
            Dim list As DataGridView = CType(dlg, HelpForm).Grid
            Shown.Add(dlg.Text & " (" & list.Rows.Count & ")")
            Dim row = list.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.Cells(0).Value.ToString = reply)
            If row Is Nothing Then dlg.Close() : Return
            list.CurrentCell = row.Cells(0)
            Raise(list, "OnDoubleClick", EventArgs.Empty)
        ElseIf dlg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing Then
            Dim rows = AllControls(dlg).OfType(Of DataGridView).First().Rows.Cast(Of DataGridViewRow)
            Shown.Add(dlg.Text & ": " & String.Join(",", rows.Select(Function(r) r.Cells("itemcode").Value)))
            dlg.Close()
        Else
            Shown.Add(dlg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg))
            ' Clicks the button whose caption equals the reply ("Yes", "No", "OK"); with no such
            ' button the box is closed.
            Dim button = dlg.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = reply)
            If button Is Nothing Then dlg.Close() Else button.PerformClick()
        End If
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Walks the tree depth-first, yielding each control's descendants before the control
        ' itself.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) AllControls(c).Concat({c}))
    End Function

    Protected Shared Sub Raise(ByVal target As Object, ByVal handler As String, ByVal e As EventArgs)
        ' The handler is found by exact parameter type, so e must be the type the protected On...
        ' method declares. DoEvents then runs whatever the handler posted.
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
        Application.DoEvents()
    End Sub

    Protected Function Open() As OEUpdtSRT
        f = New OEUpdtSRT
        f.Show()
        ' Lets the load work finish before the test reads any control.
        Application.DoEvents()
        Return f
    End Function

    Protected Function Box(ByVal name As String) As Control
        ' Searches nested containers; a missing name fails with an index error, not a null.
        Return f.Controls.Find(name, True)(0)
    End Function

    Protected Function Lines() As DataGridView
        Return Box("DataGridView1")
    End Function

    Protected Function Button(ByVal name As String) As ToolStripItem
        Return CType(Box("ToolStrip"), ToolStrip).Items(name)
    End Function

    Protected Sub Click(ByVal name As String)
        Button(name).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Add-Row, then the line's ItemCode and Quantity.</summary>
    Protected Sub AddLine(ByVal item As String, ByVal qty As Object)
        ' The new row is assumed to be the grid's last one.
        CType(Box("BAdd"), Button).PerformClick()
        With Lines().Rows(Lines().Rows.Count - 1)
            .Cells("itemcode").Value = item
            .Cells("qty").Value = qty
        End With
    End Sub

    ''' <summary>New, party, lines (item, quantity, ...), Save; returns the voucher number.</summary>
    Protected Function NewVoucher(ByVal party As String, ByVal ParamArray itemQty() As Object) As String
        Click("cmdNew")
        Box("corrcode").Text = party
        ' Arguments come in item/quantity pairs; an odd count runs past the end of the array.
        For i As Integer = 0 To itemQty.Length - 1 Step 2
            AddLine(itemQty(i), itemQty(i + 1))
        Next
        Click("cmdSav")
        Return Box("vochno").Text
    End Function

    Protected Shared Function Rows(ByVal sql As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, sql)
    End Function

    ''' <summary>
    ''' Builds the expected voucher number: the current yyMM, then n padded to four digits. For
    ''' example, n = 2 ends in "0002".
    ''' </summary>
    Protected Shared Function Number(ByVal n As Integer) As String
        Return Format(Date.Today, "yyMM") & Format(n, "0000")
    End Function

End Class
