''' <summary>
''' The lookup lists of the screens. HelpShow shows the list as a modal window and returns the
''' chosen row's returnField; "" when it is closed without a choice.
''' </summary>
Public Module HelpFunctions

    ''' <summary>
    ''' Picks the query by helpList: "vochno" lists this branch's vouchers of type para, "itemcode"
    ''' lists items matching para, and any other name falls to the account list.
    ''' </summary>
    Public Function HelpShow(ByVal helpList As String, ByVal formName As String, ByVal para As String, ByVal returnField As String, ByVal cond As String) As String
        Dim dt As DataTable
        Select Case helpList
            Case "vochno"
                dt = getdata(dsnCompType, dsnCompStr, "select vochno,vochdate,corrcode from glmast where brancode=@p0 and vochtype=@p1 order by vochno", CInt(sBranCode), para)
            Case "itemcode"
                ' para is trimmed, upper-cased and wrapped in %, so " ab " becomes "%AB%" and
                ' matches anywhere in the code or description.
                dt = getdata(dsnCompType, dsnCompStr, "select itemcode,itemdesc,packsize from icitems where upper(itemcode) like @p0 or upper(itemdesc) like @p0 order by itemcode", "%" & UCase(Trim(para)) & "%")
            Case Else
                dt = getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts where brancode=@p0 and (upper(acctcode) like @p1 or upper(acctdesc) like @p1) order by acctcode", CInt(sBranCode), "%" & UCase(Trim(para)) & "%")
        End Select
        Using frm As New HelpForm
            frm.Text = formName & " : " & helpList
            frm.Grid.DataSource = dt
            frm.ShowDialog()
            ' Only a double-click or Enter on a current row sets OK; Esc or closing the window
            ' returns "".
            If frm.DialogResult <> DialogResult.OK Then Return ""
            ' returnField must name a column in the chosen query's select list, or the cell lookup
            ' fails.
            Return frm.Grid.CurrentRow.Cells(returnField).Value.ToString
        End Using
    End Function

End Module

''' <summary>The list window: double-click or Enter takes the current row, Esc closes it.</summary>
Public Class HelpForm
    Inherits Form

    ''' <summary>
    ''' WithEvents lets Grid_DoubleClick handle the grid's DoubleClick through Handles.
    ''' </summary>
    Public WithEvents Grid As New DataGridView

    Public Sub New()
        Size = New Size(500, 400)
        StartPosition = FormStartPosition.CenterParent
        With Grid
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
        End With
        Controls.Add(Grid)
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        Grid.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal window; with no rows there is no current row, and the
    ''' window stays open.
    ''' </summary>
    Private Sub Grid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.DoubleClick
        If Grid.CurrentRow IsNot Nothing Then DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Enter and Esc are caught here before the grid acts on them, and returning True stops them
    ''' going further.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                Grid_DoubleClick(Grid, EventArgs.Empty)
                Return True
            Case Keys.Escape
                Close()
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
