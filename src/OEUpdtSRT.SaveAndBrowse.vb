Partial Public Class OEUpdtSRT
    Inherits System.Windows.Forms.Form

    Private Sub cmdsav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSav.Click
        Dim mtmpvochno As String
        Dim i As Integer

        Call RefrTotal()

        '** Checking for Errors
        misErrors = VariantType.Empty
        ' Each check runs only while misErrors is still zero, so the user sees at most one warning
        ' per click, and the first failing check wins.
        If misErrors <= 0 And IsDBNull(vochdate.Value) Then
            MsgBox("Date not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors <= 0 And DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors <= 0 And Len(Trim(corrcode.Text)) <= 0 Then
            MsgBox("Invalid Party Code, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors > 0 Then
            ' Focus goes to the date field whichever check failed; nothing has been written yet,
            ' so leaving here needs no rollback.
            vochdate.Focus()
            Exit Sub
        End If


        '** Begin Of Saving Master
        txtMessage.Text = ""
        mErrMessage = ""
        misErrors = VariantType.Empty
        Dim mpref As String
        Dim msuff As Double
        Dim mnarration As String
        mpref = ""
        msuff = 0
        mtmpvochno = ""
        '** One transaction: a failed save writes nothing
        BeginTrans(dsnCompType, dsnCompStr)
        '** Generate No if DOC is New
        If Len(Trim(vochno.Text)) <= 0 Or vochno.Text = "**NEW**" Then
            ' The prefix is the voucher date as two-digit year then two-digit month. The suffix
            ' from GLGetNextDocNo is padded to four digits, so suffix 12 becomes "0012" appended
            ' to the prefix.
            mpref = Format(vochdate.Value, "yyMM")
            msuff = GLGetNextDocNo(vochtype.Text, "glmast", mpref)
            mtmpvochno = Trim(mpref) + Format(msuff, "0000")
            vochno.Text = Trim(mtmpvochno)
        End If
        '** Check whether mvochno Already Exists
        mQuery = "brancode=" & sBranCode & " and vochtype='" & SqlText(Trim(vochtype.Text)) & "' "
        mQuery &= "and vochno='" & SqlText(Trim(vochno.Text)) & "' "

        ' When the master row already exists (edit of a saved voucher), the insert is skipped. The
        ' update below fills every other column in both cases, so the insert only needs the key,
        ' numbering and entry-audit columns.
        If check_tranexist(dsnCompType, dsnCompStr, "glmast", mQuery) Then
            'Loading Old Record no need to Insert
        Else
            '** Insert into Master File Here
            mQuery = "Insert Into glmast(brancode,vochtype,vochno,vochpref,vochsuff,"
            mQuery &= "iscancel,cancuser,cancdate,entruser,entrdate) "
            mQuery &= "Values(" & sBranCode & ",'" & SqlText(vochtype.Text) & "',"
            mQuery &= "'" & SqlText(Trim(vochno.Text)) & "','" & SqlText(mpref) & "'," & msuff & ","
            mQuery &= "0,'',null,'" & SqlText(sUserId) & "','" & Format(Now, sDtFmtSaveTm) & "'"
            mQuery &= ")"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) <= 0 Then
                ' CurRec set to VariantType.Null (value 1) marks the form as holding a stored
                ' record.
                CurRec = VariantType.Null
            Else
                EndTrans(False)
                ' The marker is restored only when this click generated the number. After the
                ' rollback that number was never stored, so the next attempt draws a fresh one.
                If Len(mtmpvochno) > 0 Then vochno.Text = "**NEW**"
                MsgBox(mErrMessage, MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If

        ' Every later stage runs only while mErrMessage is blank, so the first failing statement
        ' stops all further writes until the rollback at the end.
        If Len(Trim(mErrMessage)) <= 0 Then
            mQuery = "Update glmast Set "
            mQuery &= "vochdate='" & Format(vochdate.Value, sDtFmtSave) & "',"
            mQuery &= "corrcode='" & SqlText(corrcode.Text) & "',"
            mQuery &= "cartcode='" & SqlText(Trim(cartcode.Text)) & "',"
            mQuery &= "cartamnt=" & Val(cartamnt.Text) & ","
            ' Remarks and reference have their single quotes stripped rather than doubled by
            ' SqlText, so apostrophes typed there are not saved.
            mQuery &= "remarks='" & Replace(remarks.Text, "'", "") & "',"
            mQuery &= "refno='" & Replace(refno.Text, "'", "") & "',"
            ' refdate is written from the voucher date, not from a separate reference-date input.
            mQuery &= "refdate='" & Format(vochdate.Value, sDtFmtSave) & "',"
            mQuery &= "projcode=" & Val(projdesc.SelectedValue) & ","
            mQuery &= "iscancel=0,cancuser='',cancdate=null,"
            mQuery &= "updtuser='" & SqlText(sUserId) & "',"
            mQuery &= "updtdate='" & Format(Now, sDtFmtSaveTm) & "' "
            mQuery &= "where brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' "
            mQuery &= "and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        End If

        '** Reseting Detail File for our save.
        If Len(Trim(mErrMessage)) <= 0 Then
            mQuery = "update ictran set iscancel=1 "
            mQuery &= "Where brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' "
            mQuery &= "and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        End If

        '** Saving Detail Code Here
        If Len(Trim(mErrMessage)) <= 0 Then
            ' mtranno numbers only the rows that pass the filter, so line numbers stay contiguous.
            ' Grid rows 0 and 2 valid with row 1 blank give tranno 1 and 2.
            mtranno = 0
            For i = 0 To DataGridView1.Rows.Count - 1
                ' A row is saved only with a non-blank cell 1 (written as locacode), a non-blank
                ' cell 3 (itemcode) and a non-zero quantity in cell 7. The non-zero quantity is
                ' what lets the cost rate below divide by it.
                If Len(Trim(DataGridView1.Rows(i).Cells(1).Value)) <> 0 And Len(Trim(DataGridView1.Rows(i).Cells(3).Value)) <> 0 And Val(DataGridView1.Rows(i).Cells(7).Value) <> 0 Then
                    mtranno = mtranno + 1
                    mQuery = "brancode=" & sBranCode & " and vochtype='" & SqlText(Trim(vochtype.Text)) & "' "
                    mQuery &= "and vochno='" & SqlText(Trim(vochno.Text)) & "' "
                    mQuery &= "and tranno=" & mtranno & " "
                    ' A line number that already exists is reused in place; only new line numbers
                    ' get an insert of the key columns before the full update.
                    If check_tranexist(dsnCompType, dsnCompStr, "ictran", mQuery) Then
                        'Loading Old Record no need to Insert
                    Else
                        mQuery = "Insert Into ictran(brancode,vochtype,vochno,vochdate,tranno,iscancel) "
                        mQuery &= "Values(" & sBranCode & ",'" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
                        mQuery &= "'" & Format(vochdate.Value, sDtFmtSave) & "',"
                        mQuery &= mtranno & ","
                        mQuery &= "0)"
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) > 0 Then Exit For
                    End If
                    '** Update Detail File Here
                    mQuery = "update ictran set "
                    mQuery &= "vochdate='" & Format(vochdate.Value, sDtFmtSave) & "',"
                    mQuery &= "locacode=" & Val(DataGridView1.Rows(i).Cells(1).Value) & ","
                    mQuery &= "itemcode='" & SqlText(DataGridView1.Rows(i).Cells(3).Value) & "',"
                    mQuery &= "qty=" & Val(DataGridView1.Rows(i).Cells(7).Value) & ","
                    mQuery &= "rate=" & Val(DataGridView1.Rows(i).Cells(8).Value) & ","
                    mQuery &= "amount=" & Val(DataGridView1.Rows(i).Cells(9).Value) & ","

                    mQuery &= "discpct=" & Val(DataGridView1.Rows(i).Cells(10).Value) & ","
                    mQuery &= "discamnt=" & Val(DataGridView1.Rows(i).Cells(11).Value) & ","

                    mQuery &= "staxpct=" & Val(DataGridView1.Rows(i).Cells(12).Value) & ","
                    mQuery &= "staxamnt=" & Val(DataGridView1.Rows(i).Cells(13).Value) & ","

                    mQuery &= "netamnt=" & Val(DataGridView1.Rows(i).Cells(14).Value) & ","

                    mQuery &= "commpct=0,"
                    mQuery &= "commamnt=0,"

                    ' Every line is written as a stock-in debit (drcrtype D, sign 1) with the
                    ' quantity on the debit side and costing enabled, whatever the grid holds.
                    mQuery &= "vochtypeno=22,"
                    mQuery &= "drcrtype='D',"
                    mQuery &= "drcrsign=1,"
                    mQuery &= "drqty=" & Val(DataGridView1.Rows(i).Cells(7).Value) & ","
                    mQuery &= "crqty=0,"
                    mQuery &= "dramount=" & Val(DataGridView1.Rows(i).Cells(14).Value) & ","
                    mQuery &= "cramount=0,"
                    mQuery &= "stcktran=1,"
                    mQuery &= "calccost=1,"
                    mQuery &= "costqty=" & Val(DataGridView1.Rows(i).Cells(7).Value) & ","
                    ' The cost rate is the net amount in cell 14 divided by the quantity in cell
                    ' 7, rounded to 4 places. Net 100 over quantity 3 gives 33.3333.
                    mQuery &= "costrate=" & Math.Round(calcDiv(Val(DataGridView1.Rows(i).Cells(14).Value), Val(DataGridView1.Rows(i).Cells(7).Value)), 4) & ","
                    mQuery &= "costamnt=" & Val(DataGridView1.Rows(i).Cells(14).Value) & ","
                    mQuery &= "iscancel=0 "
                    mQuery &= "where brancode=" & sBranCode & " and vochtype='" & SqlText(Trim(vochtype.Text)) & "' "
                    mQuery &= "and vochno='" & SqlText(Trim(vochno.Text)) & "' "
                    mQuery &= "and tranno=" & mtranno & " "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                    If Len(Trim(mErrMessage)) > 0 Then Exit For
                End If
            Next i
        End If

        '** Clear Extra Records 
        If Len(Trim(mErrMessage)) <= 0 Then
            ' This removes only lines still carrying the cancel flag from the reset above, meaning
            ' lines not rewritten in this save.
            mQuery = "Delete From ICTRAN Where iscancel=1 and brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' "
            mQuery &= "and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        End If
        '** Fill Net Amount
        If Len(Trim(mErrMessage)) <= 0 Then
            mQuery = "update ictran set "
            ' Net amount is recomputed in the database as amount minus discount plus sales tax,
            ' with nulls as 0. This replaces the cell 14 value written in the loop: amount 1000,
            ' discount 50, tax 95 gives 1045. The cost and debit amounts written earlier keep the
            ' grid value.
            mQuery &= "netamnt=(isnull(amount,0)-isnull(discamnt,0))+isnull(staxamnt,0) "
            mQuery &= "Where brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' "
            mQuery &= "and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        End If

        '** Reseting Detail File for our save.
        If Len(Trim(mErrMessage)) <= 0 Then
            ' This is the same flag-then-delete scheme as for ictran. Old ledger lines are flagged
            ' here and removed near the end, after the new ones are inserted.
            mQuery = "update gltran set iscancel=1 "
            mQuery &= "Where brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' "
            mQuery &= "and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        End If


        '** GL Transactions Voucher Narration
        mnarration = "Stock Return from " & Replace(Trim(corrdesc.Text), "'", "") & " "
        mnarration &= "P/O Number # " & Replace(Trim(refno.Text), "'", "") & " "
        mtranno = 0
        If Len(Trim(mErrMessage)) <= 0 Then
            mtranno = mtranno + 1
            mQuery = "Insert Into gltran(brancode,vochtype,vochno,vochdate,tranno,"
            mQuery &= "acctcode,refno,remarks,amount,drcrtype,drcrsign,dramount,cramount,projcode,iscancel) "
            mQuery &= "Values(" & sBranCode & ",'" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
            mQuery &= "'" & Format(vochdate.Value, sDtFmtSave) & "',"
            mQuery &= mtranno & ","
            mQuery &= "'" & SqlText(Trim(corrcode.Text)) & "',"
            mQuery &= "'" & SqlText(vochtype.Text & vochno.Text) & "','" & SqlText(mnarration) & "',"
            ' The party credit is inserted with zero amounts and project 0; only the account,
            ' narration and credit sign are set here.
            mQuery &= "0,"
            mQuery &= "'C',-1,0,0,0,"
            mQuery &= "0)"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            ' This stage and the next roll back and leave at once, showing the failed query text.
            ' Failures in the other stages fall through to the common handling at the end.
            If Len(Trim(mErrMessage)) > 0 Then
                EndTrans(False)
                If Len(mtmpvochno) > 0 Then vochno.Text = "**NEW**"
                MsgBox(mErrMessage & " " & mQuery)
                Exit Sub
            End If
        End If

        '*** Debit Stock Values To Respective Stock Head
        If Len(Trim(mErrMessage)) <= 0 Then
            mtranno = mtranno + 1
            mQuery = "Insert Into gltran(brancode,vochtype,vochno,vochdate,tranno,"
            mQuery &= "acctcode,refno,remarks,amount,drcrtype,drcrsign,dramount,cramount,projcode,iscancel) "
            ' One debit line is grouped per purchase account of the items' control records. Its
            ' line number is 1 plus the row number in purchase-account order, so the lines follow
            ' the party credit as 2, 3 and so on.
            mQuery &= "select b.brancode,b.vochtype,b.vochno,b.vochdate,1+row_number() over (order by d.purccode),"
            mQuery &= "d.purccode,b.vochtype+b.vochno,'" & SqlText(mnarration) & "',"
            mQuery &= "0,'D',1,0,0," & Val(projdesc.SelectedValue) & ",0 "
            mQuery &= "From ictran b "
            ' The left joins keep lines whose item or control record is missing or cancelled.
            ' Those lines group under a null purchase account.
            mQuery &= "left join icitems c on (c.iscancel is null or c.iscancel<=0) "
            mQuery &= "and c.itemcode=b.itemcode "
            mQuery &= "left join icitemctrl d on (d.iscancel is null or d.iscancel<=0) "
            mQuery &= "and d.ctrlcode=c.ctrlcode "
            mQuery &= "where (b.iscancel is null or b.iscancel<=0) "
            mQuery &= "and b.brancode=@p0 and b.vochtype='" & SqlText(vochtype.Text) & "' and b.vochno='" & SqlText(vochno.Text) & "' "
            mQuery &= "group by b.brancode,b.vochtype,b.vochno,b.vochdate,d.purccode "
            ' The branch code is bound as parameter @p0 here, while the voucher type and number
            ' are still embedded as text.
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, CInt(sBranCode))
            If Len(Trim(mErrMessage)) > 0 Then
                EndTrans(False)
                If Len(mtmpvochno) > 0 Then vochno.Text = "**NEW**"
                MsgBox(mErrMessage & " " & mQuery)
                Exit Sub
            End If
        End If

        If Len(Trim(mErrMessage)) <= 0 Then
            ' Old ledger lines still flagged from the reset are deleted only after both inserts
            ' succeeded, so a failed save rolls back with the old lines intact.
            mQuery = "Delete From gltran Where iscancel=1 and brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        End If

        '** Save Flag Position will determine moving furthur after Saving the Transaction
        If Len(Trim(mErrMessage)) > 0 Then
            EndTrans(False)
            If Len(mtmpvochno) > 0 Then vochno.Text = "**NEW**"
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
        Else
            ' After the commit, the voucher date is remembered in mCurrDate as the default for the
            ' next new voucher. The form returns to browse mode showing the saved record, since
            ' CurRec is 1 and AddMode 0.
            EndTrans(True)
            mCurrDate = vochdate.Value
            AddMode = VariantType.Empty
            CurRec = VariantType.Null
            Call RefrForm()
            Call ActiForm()
        End If
    End Sub

    ''' <summary>
    ''' Revert drops the edits by resetting to browse mode and reloading whatever number is in
    ''' vochno. For an unsaved "**NEW**" voucher no row is found and the form comes back empty.
    ''' </summary>
    Private Sub cmdrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        Call InitReco()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim mvochno As String
        TabControl1.SelectedTab = TabPage1
        ' Choosing a voucher from the help list loads it in browse mode; a blank return leaves the
        ' form unchanged.
        mvochno = HelpShow("vochno", Me.Name, vochtype.Text, "vochno", "")
        If Len(Trim(mvochno)) <> 0 Then
            vochno.Text = mvochno
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        Dim dp As DataTable
        Dim mvochno As String
        TabControl1.SelectedTab = TabPage1
        mvochno = ""
        ' Previous means the highest number below the current one by string comparison. Generated
        ' numbers are fixed width, so string order matches numeric order within a type. With no
        ' earlier voucher, max returns a single null row and the form stays put.
        mQuery = "select max(vochno) as vochno From glmast "
        mQuery &= "Where brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' and vochno<'" & SqlText(vochno.Text) & "' "
        dp = getdata(dsnCompType, dsnCompStr, mQuery)
        If dp.Rows.Count <= 0 Then Exit Sub
        mvochno = IIf(IsDBNull(dp.Rows(0).Item("vochno")), "", dp.Rows(0).Item("vochno"))
        If Len(Trim(mvochno)) <> 0 Then
            vochno.Text = mvochno
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim dp As DataTable
        Dim mvochno As String
        TabControl1.SelectedTab = TabPage1
        mvochno = ""
        ' Next mirrors Previous with the lowest number above the current one.
        mQuery = "select min(vochno) as vochno From glmast "
        mQuery &= "Where brancode=" & sBranCode & " and vochtype='" & SqlText(vochtype.Text) & "' and vochno>'" & SqlText(vochno.Text) & "' "
        dp = getdata(dsnCompType, dsnCompStr, mQuery)
        If dp.Rows.Count <= 0 Then Exit Sub
        mvochno = IIf(IsDBNull(dp.Rows(0).Item("vochno")), "", dp.Rows(0).Item("vochno"))
        If Len(Trim(mvochno)) <> 0 Then
            vochno.Text = mvochno
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub cartamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cartamnt.TextChanged
        ' Totals are recalculated on freight-amount changes only in add or edit mode, not while a
        ' record is being loaded for browsing.
        If AddMode >= 1 Then
            Call RefrTotal()
        End If
    End Sub

    Private Sub adjamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AddMode >= 1 Then
            Call RefrTotal()
        End If
    End Sub

    Private Sub h_corrcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_corrcode.Click
        ' The party help lookup works only in add or edit mode, matching h_corrcode being enabled
        ' only then.
        If AddMode >= 1 Then
            corrcode.Text = HelpShow("custcode", Me.Name, corrcode.Text, "acctcode", "")
            corrcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Single quotes are doubled so the value can sit inside a single-quoted SQL literal.
    ''' Convert.ToString turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

End Class
