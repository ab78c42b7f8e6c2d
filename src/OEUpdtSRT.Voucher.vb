Imports System
Imports System.Data
Imports System.Data.Common
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class OEUpdtSRT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter on the listed input control types is turned into a Tab keystroke and consumed by
    ''' returning True, so Enter moves focus forward. Other keys, and Enter on any other control
    ''' such as the grid, go to the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim intKeyCode As Integer
        Dim ControlTypeName As String

        ' Only the key code in WParam is examined, so modifier keys held with Enter do not change
        ' the outcome.
        intKeyCode = msg.WParam.ToInt32()
        Select Case intKeyCode
            Case System.Windows.Forms.Keys.Enter

                ControlTypeName = Me.ActiveControl.GetType().Name.ToUpper
                Select Case ControlTypeName
                    Case "NumericUpDown".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "TextBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "RadioButton".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "Checkbox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "TabControl".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "Splitcontainer".ToUpper
                        ' Leaving here returns False without calling the base handler, so Enter on
                        ' a split container is neither consumed nor passed on.
                        Exit Function
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub OEUpdtSRT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") "
        ' Each of the first four characters of sAccess is a permission flag: add, edit, delete and
        ' print, "1" meaning allowed. ButtRefr reads these flags.
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"
        ActiInit = VariantType.Empty
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        sVochType = sFormpara
        sVochDesc = sMenudesc
        vochtype.Text = sVochType
        mCurrDate = Format(Date.Now, sDtFormatMMM)
        ' KeyPreview lets the form see keys before the focused control.
        Me.KeyPreview = True
        detail_summary.Text = "SUMMARY"
        bindprojects()
        SetupGridView()
        ' Order matters: the project list and grid are set up first, RefrRows then picks the
        ' latest voucher number, and InitReco loads it. A linked document number, when supplied,
        ' replaces it and is loaded the same way.
        RefrRows()
        InitReco()
        TabControl1.SelectedTab = TabPage1
        linkvochno.Text = sLinkDoc
        If Len(Trim(linkvochno.Text)) <> 0 Then
            TabControl1.SelectedTab = TabPage1
            vochno.Text = linkvochno.Text
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub

    Private Sub bindprojects()
        Dim dtb As DataTable
        dtb = getdata(dsnCompType, dsnCompStr, "select * from glprojects order by projdesc")
        projdesc.DisplayMember = "projdesc"
        projdesc.ValueMember = "projcode"
        projdesc.DataSource = dtb.DefaultView
        ' Index -1 and an empty text leave no project preselected.
        projdesc.SelectedIndex = -1
        projdesc.Text = ""

    End Sub

    Private Sub RefrRows()
        Dim Dtb As DataTable

        vochno.Text = ""
        ' The highest stored number for this branch and voucher type becomes the starting voucher.
        ' With none stored, vochno stays blank and InitReco finds no record.
        mQuery = "Select max(vochno) as MaxCode From glmast where brancode=" & sBranCode & " and vochtype='" & vochtype.Text & "'"
        Dtb = getdata(dsnCompType, dsnCompStr, mQuery)

        If Dtb.Rows.Count >= 1 Then
            If IsDBNull(Dtb.Rows(0)("MaxCode")) = False Then
                vochno.Text = Dtb.Rows(0)("MaxCode")
            End If
        End If
    End Sub

    Private Sub InitReco()
        Dim Dtb As DataTable

        ' Only in browse mode (AddMode 0) is CurRec decided here: 1 when the number exists in
        ' glmast, 0 otherwise. In add mode the caller has already set CurRec.
        If AddMode = VariantType.Empty Then
            CurRec = VariantType.Empty
            AddMode = VariantType.Empty
            mQuery = "Select vochtype,vochno,vochdate From glmast where brancode=@p0 and vochtype=@p1 and vochno=@p2 "
            Dtb = getdata(dsnCompType, dsnCompStr, mQuery, CInt(sBranCode), vochtype.Text, vochno.Text)
            If Dtb.Rows.Count >= 1 Then
                CurRec = VariantType.Null
            End If
        End If

        ' RefrForm runs before ActiForm because ButtRefr, called from ActiForm, reads the cancel
        ' indicator that RefrForm sets.
        RefrForm()
        ActiForm()
    End Sub

    Private Sub RefrForm()
        Dim Dtb As DataTable
        Dim Dtb1 As DataTable
        Dim Dtb2 As DataTable
        Dim Projcode As Double

        ' The fields are cleared and reloaded in browse mode, or in add/edit mode when no record
        ' is current. Edit mode on a loaded record keeps what is on screen.
        If AddMode = VariantType.Empty Or (AddMode = VariantType.Null And CurRec = VariantType.Empty) Then
            isCancel.Visible = False
            txtMessage.Text = ""
            corrcode.Text = ""
            corrdesc.Text = ""
            tamount.Text = 0
            tamount.Text = 0
            tdiscamnt.Text = 0
            tstaxamnt.Text = 0
            GNetAmnt.Text = 0
            cartcode.Text = ""
            cartdesc.Text = ""
            cartamnt.Text = 0
            remarks.Text = ""
            refno.Text = ""
            ' Clearing only the text keeps the bound list's selection; the first -1 moves it to
            ' the first row, the second clears it.
            projdesc.SelectedIndex = -1
            projdesc.SelectedIndex = -1
            projdesc.Text = ""

            ' With no stored record, add mode shows the "**NEW**" marker and the remembered date.
            ' Browse mode with an unknown number leaves everything blank.
            If CurRec <= 0 Then
                If AddMode = VariantType.Null Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = mCurrDate
                End If
            Else
                mQuery = "Select * from glmast where brancode=@p0 and vochtype=@p1 and vochno=@p2 "
                Dtb2 = getdata(dsnCompType, dsnCompStr, mQuery, CInt(sBranCode), vochtype.Text, vochno.Text)
                If Dtb2.Rows.Count >= 1 Then
                    ' A null cancel flag counts as not cancelled; any value above 0 shows the
                    ' indicator.
                    isCancel.Visible = If(IsDBNull(Dtb2.Rows(0)("iscancel")), False, IIf(Dtb2.Rows(0)("iscancel") <= 0, False, True))
                    vochno.Text = IIf(IsDBNull(Dtb2.Rows(0)("vochno")), "", Dtb2.Rows(0)("vochno"))
                    vochdate.Value = Format(Dtb2.Rows(0)("vochdate"), sDtFormatMMM)
                    corrcode.Text = IIf(IsDBNull(Dtb2.Rows(0)("corrcode")), "", Dtb2.Rows(0)("corrcode"))
                    cartcode.Text = IIf(IsDBNull(Dtb2.Rows(0)("cartcode")), "", Dtb2.Rows(0)("cartcode"))
                    cartamnt.Text = IIf(IsDBNull(Dtb2.Rows(0)("cartamnt")), 0, Dtb2.Rows(0)("cartamnt"))
                    refno.Text = IIf(IsDBNull(Dtb2.Rows(0)("refno")), "", Dtb2.Rows(0)("refno"))
                    remarks.Text = IIf(IsDBNull(Dtb2.Rows(0)("remarks")), "", Dtb2.Rows(0)("remarks"))
                    Projcode = 0
                    ' A null or zero project code means no project, leaving the combo blank from
                    ' the clearing above.
                    If IsDBNull(Dtb2.Rows(0)("projcode")) Then
                    Else
                        If Val(Dtb2.Rows(0)("projcode")) <> 0 Then
                            Projcode = Val(Dtb2.Rows(0)("projcode"))
                        End If
                    End If
                    If Projcode <> 0 Then
                        projdesc.Text = getitem(dsnCompType, dsnCompStr, "select projdesc from glprojects where projcode=" & Projcode)
                    End If
                End If
            End If
        End If

        ' The party and freight account descriptions are looked up on every refresh, even in edit
        ' mode, so they follow the codes currently shown.
        corrdesc.Text = ""
        mQuery = "Select acctdesc from glaccts where brancode=" & sBranCode & " and acctcode='" & corrcode.Text & "' "
        Dtb = getdata(dsnCompType, dsnCompStr, mQuery)
        If Dtb.Rows.Count >= 1 Then
            corrdesc.Text = IIf(IsDBNull(Dtb.Rows(0)("acctdesc")), "", Dtb.Rows(0)("acctdesc"))
        End If

        cartdesc.Text = ""
        mQuery = "Select acctdesc from glaccts where brancode=" & sBranCode & " and acctcode='" & cartcode.Text & "' "
        Dtb1 = getdata(dsnCompType, dsnCompStr, mQuery)
        If Dtb1.Rows.Count >= 1 Then
            cartdesc.Text = IIf(IsDBNull(Dtb1.Rows(0)("acctdesc")), "", Dtb1.Rows(0)("acctdesc"))
        End If

        Call PopulateDataGridView()
        Call RefrTotal()
    End Sub

    Private Sub ActiForm()

        TabControl1.SelectedTab = TabPage1
        ' The date can be changed only while adding a voucher with no stored record. A saved
        ' voucher's number was derived from its date, so that date stays fixed.
        vochdate.Enabled = CurRec <= 0 And AddMode >= 1
        corrcode.ReadOnly = AddMode < 1
        h_corrcode.Enabled = AddMode >= 1
        corrdesc.ReadOnly = AddMode < 1
        cartcode.ReadOnly = AddMode < 1
        h_cartcode.Enabled = AddMode >= 1
        cartamnt.ReadOnly = AddMode < 1
        DataGridView1.ReadOnly = AddMode < 1
        BAdd.Enabled = AddMode >= 1
        BDel.Enabled = AddMode >= 1
        remarks.ReadOnly = AddMode < 1
        refno.ReadOnly = AddMode < 1
        projdesc.Enabled = AddMode >= 1
        Call ButtRefr()

        ' The panel stays enabled in both modes; only its colour shows whether the form is in
        ' browse or add/edit mode.
        If AddMode = VariantType.Empty Then
            Panel1.Enabled = True
            Panel1.BackColor = Color.LightGray
        Else
            Panel1.Enabled = True
            Panel1.BackColor = Color.Transparent
            If vochdate.Enabled = True Then
                vochdate.Focus()
            End If
        End If

        Exit Sub
    End Sub

    Private Sub ButtRefr()
        ' Every command starts disabled except Exit. Browse mode then enables navigation plus the
        ' permission-gated commands, and add/edit mode enables only Save and Revert.
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True
        cmdFind.Enabled = False
        cmdPrvw.Enabled = False
        cmdPrnt.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdList.Enabled = False

        If AddMode = VariantType.Empty Then
            cmdNew.Enabled = AlowAdd
            ' Edit, cancel and print need the matching permission, a loaded record and a voucher
            ' not already cancelled. A cancelled voucher can still be browsed but not changed or
            ' printed.
            cmdEdt.Enabled = AlowEdt And CurRec > 0 And isCancel.Visible = False
            cmdDel.Enabled = AlowDel And CurRec > 0 And isCancel.Visible = False
            cmdFind.Enabled = True
            cmdPrvw.Enabled = AlowPrnt And CurRec > 0 And isCancel.Visible = False
            cmdPrnt.Enabled = cmdPrvw.Enabled
            cmdSav.Enabled = False
            cmdRev.Enabled = False
            cmdExt.Enabled = True
            cmdPrev.Enabled = True
            cmdNext.Enabled = True
            cmdList.Enabled = True
        Else
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If

        Exit Sub
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = VariantType.Empty Then
            ' Add mode with no current record makes InitReco skip the lookup, and RefrForm clears
            ' the fields and shows "**NEW**".
            AddMode = VariantType.Null
            CurRec = VariantType.Empty
            InitReco()
        End If
    End Sub

    Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        ' Edit switches modes without reloading, so the fields keep the values shown and Save
        ' later updates the existing rows.
        If AddMode = VariantType.Empty Then
            AddMode = VariantType.Null
        End If
        ActiForm()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = VariantType.Empty Then
            If MsgBox("Are You Sure, Cancel this document ?", MsgBoxStyle.YesNo, "Question") = vbYes Then
                misErrors = VariantType.Empty
                mErrMessage = ""
                ' Cancelling only flags rows; nothing is deleted. Lines in ictran and gltran are
                ' flagged, then the master with cancelling user and time. Each step runs only if
                ' the earlier ones succeeded, and one commit or rollback covers all three.
                BeginTrans(dsnCompType, dsnCompStr)
                mQuery = "Update ictran set "
                mQuery = mQuery & "iscancel=1 "
                mQuery = mQuery & "Where brancode=@p0 and vochtype=@p1 and vochno=@p2 "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, CInt(sBranCode), vochtype.Text, vochno.Text)

                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update gltran set "
                    mQuery = mQuery & "iscancel=1 "
                    mQuery = mQuery & "Where brancode=@p0 and vochtype=@p1 and vochno=@p2 "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, CInt(sBranCode), vochtype.Text, vochno.Text)
                End If
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update glmast set "
                    mQuery = mQuery & "iscancel=1,"
                    mQuery = mQuery & "cancuser='" & sUserId & "',"
                    mQuery = mQuery & "cancdate='" & Format(Now, sDtFmtSaveTm) & "' "
                    mQuery = mQuery & "Where brancode=@p0 and vochtype=@p1 and vochno=@p2 "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, CInt(sBranCode), vochtype.Text, vochno.Text)
                End If
                EndTrans(Len(Trim(mErrMessage)) <= 0)
                If Len(Trim(mErrMessage)) > 0 Then
                    misErrors = misErrors + 1
                    txtMessage.Text = mErrMessage
                    MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))
                    Exit Sub
                Else
                    MsgBox("Document Cancelled Seccessfully!")
                    ' After a successful cancel the number is cleared and the form reloads in
                    ' browse mode, so no record is found and the form is left blank.
                    vochno.Text = ""
                    AddMode = VariantType.Empty
                    CurRec = VariantType.Empty
                    InitReco()
                End If
                Exit Sub
            End If
        End If

    End Sub

End Class
