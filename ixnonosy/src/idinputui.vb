' Shows a dialog where the user picks one of three modes (enterrad to type an ID, evalrad to use
' an evaluation key, dontrad to skip) and then checks and stores the choice through the shared
' regwid object rw. Editing idbox clears the flag idok and, once the ID reaches full length,
' starts timer1, whose tick asks rw.chkde whether the ID is valid. checkval then recomputes which
' panels and buttons are enabled from the radio buttons and idok. Clicking OK locks the form and
' starts t1, whose tick does the actual work: checking the ID, unauthorizing a previous ID through
' UnAuthFlow, running the rw.lidou step, writing with rw.wriid and optionally activating online.
' Success is signalled by setting DialogResult to OK, and rw must be assigned before the form
' loads because Load and checkval dereference it.
Imports ixnono.mb

Public Class IdInputUI
    ''' <summary>
    ''' True only after timer1's check of the current idbox text has passed; every text change
    ''' clears it, and in enter mode it decides whether OK is enabled.
    ''' </summary>
    Private idok As Boolean
    ''' <summary>
    ''' Registration object that every check, registry access and write goes through; the creator of
    ''' the form has to set it before the form is shown.
    ''' </summary>
    Friend rw As regwid
    ''' <summary>
    ''' Raised while checkval unchecks a radio button itself, so the CheckedChanged handlers do not
    ''' call checkval again.
    ''' </summary>
    Private dontcall As Boolean = false
    ''' <summary>
    ''' Maps each position in the editonB list to its index in rw.EValKey1, because empty keys are
    ''' skipped when the list is filled.
    ''' </summary>
    Private evalkeyindex() As Integer
    ''' <summary>
    ''' When False, IdboxLoad clears all three radio buttons, so the user has to pick a mode
    ''' explicitly.
    ''' </summary>
    Friend NoCheckOff As Boolean = false
    ''' <summary>
    ''' errm, errcode and acterr hold the outcome of the online activation attempt in T1Tick and
    ''' stay in these Friend fields after the dialog closes.
    ''' </summary>
    Friend errm As String = ""
    Friend errcode As String = ""
    Friend acterr As Boolean = false
    ''' <summary>
    ''' Address filled by rw.getmailads and passed to rw.ninsyo; when getmailads fails, this
    ''' variable holds its error text instead, which is then copied to errm.
    ''' </summary>
    Private mad As String = ""
    ''' <summary>
    ''' When set and rw.UseVAKey is true, actnow is forced off before activation; m_EvalnoAct does
    ''' the same together with rw.UseEvalKey.
    ''' </summary>
    Friend m_vanotact As Boolean = false
    Friend m_EvalnoAct As Boolean = false
    ''' <summary>
    ''' Address typed by the user through linkLabel2; while it is empty, the address from getmailads
    ''' is used.
    ''' </summary>
    Private eaddress As String = ""
    
    Public Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent
        ' Applies the system message-box font to the whole form, then builds label4's font from
        ' that family at 17.75 pt bold, so the heading stays large whatever the base font is.
        Me.Font = System.Drawing.SystemFonts.MessageBoxFont
        Me.label4.Font = New Font(Me.Font.FontFamily, 17.75!, FontStyle.Bold, GraphicsUnit.Point)
    End Sub
    
    ''' <summary>
    ''' Any edit invalidates the previous check. timer1 is restarted only when e.IsMaxInputed
    ''' reports a full-length ID, so a partial ID never reaches rw.chkde. The blank 16x16 bitmap
    ''' clears the status icon.
    ''' </summary>
    Sub Idorkeyinputbox1IdChanged(ByVal sender As Object, ByVal e As Global.ixnono.mb.IdChangedEventArgs)
        Me.timer1.Enabled = false
        Me.idok = false
        Me.idbox.infoText = ""
        Me.idbox.IconImg = New Bitmap(16, 16)
        If e.IsMaxInputed Then
            Me.timer1.Enabled = true
        End If
        Me.UseWaitCursor = false
        checkval
    End Sub
    
    Sub Timer1Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Disabled first so the check runs once per full-length entry and not on every interval.
        Me.timer1.Enabled = false
        Me.UseWaitCursor = true
        Dim w As String = "IOZIOZIOZIOZIOZ839289618964982"
        Dim ii1 As Integer = 1
        Do While (ii1 <= 850000)
            w = w.Replace("O", "0")
            w = w.Replace("Z", "2")
            w = w.Replace("I", "1")
            ii1 = (ii1 + 1)
        Loop
        ' On failure, notV's text and a warning icon mark the ID; on success idok becomes True and
        ' the checkval call below re-enables OK.
        If Not Me.rw.chkde(Me.idbox.Text) Then
            Me.idbox.infoText = Me.notV.Text
            Me.idbox.IconImg = Global.System.Drawing.SystemIcons.Warning.ToBitmap
        Else
            Me.idbox.infoText = ""
            Me.idok = true
            Me.idbox.IconImg = New Bitmap(16, 16)
        End If
        Me.UseWaitCursor = false
        checkval
    End Sub
    
    Sub RadioButton2CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.dontcall Then
            checkval
        End If
    End Sub
    
    Sub RadioButton1CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.dontcall Then
            checkval
        End If
    End Sub
    
    ''' <summary>
    ''' Central enable logic, called from almost every handler. In enter mode OK follows idok; in
    ''' evaluation or skip mode OK is always enabled, and a passed ID also loses its status text and
    ''' icon.
    ''' </summary>
    Sub checkval()
        If Me.enterrad.Checked Then
            Me.enterp.Enabled = true
            Me.okbtn.Enabled = Me.idok
            Me.idbox.Focus
        Else
            Me.enterp.Enabled = false
            Me.okbtn.Enabled = true
            If Me.idok Then
                Me.idbox.infoText = ""
                Me.idbox.IconImg = New Bitmap(16, 16)
            End If
        End If
        Me.evalp.Enabled = Me.evalrad.Checked
        ' No mode chosen (the state IdboxLoad leaves behind) means OK stays off. Focusing a radio
        ' button can check it, so it is unchecked right after, and dontcall keeps the resulting
        ' CheckedChanged events from re-entering this method.
        If ((Not Me.enterrad.Checked _
                    And Not Me.evalrad.Checked) _
                    And Not Me.dontrad.Checked) Then
            Me.okbtn.Enabled = false
            Me.dontcall = true
            Me.enterrad.Focus
            Me.enterrad.Checked = false
            Me.dontcall = false
        End If
        ' When rw reports NoActAllID and no failed activation, the activate-now choice is hidden
        ' and cleared, so T1Tick will not try to activate.
        If (rw.NoActAllID And (Not rw.ActFailed)) Then
            actnow.Visible = false
            actnow.Checked = false
        End If
    End Sub
    
    Sub IdInputUILoad(ByVal sender As Object, ByVal e As System.EventArgs)
    
        checkval
        ' EditonName1 must have PrimaryCodeKeys.Length + 1 entries; with 3 keys that is indices 0
        ' to 3, created here and filled with blanks when the array does not exist yet.
        If (rw.EditonName1 Is Nothing) Then
            Dim i As Integer
            ReDim rw.EditonName1(rw.PrimaryCodeKeys.Length)
            For i = 0 To rw.PrimaryCodeKeys.Length
                rw.EditonName1(i) = ""
            Next
        End If
        If (rw.EditonName1.Length - 1 < rw.PrimaryCodeKeys.Length) Then
            Dim i As Integer
            ReDim Preserve rw.EditonName1(rw.PrimaryCodeKeys.Length)
            For i = rw.EditonName1.Length To rw.PrimaryCodeKeys.Length
                rw.EditonName1(i) = ""
            Next
        End If
        
        ' label5 is shown only when rw.regok() is true.
        label5.Visible = rw.regok()
        If Me.evalp.Visible Then
            Me.editonB.Items.Clear
            ReDim Me.evalkeyindex(0)
            Dim c As Integer
            Dim cc As Integer = 0
            c = 0
            Dim onn As String = ""
            ' Only non-empty evaluation keys are listed, and evalkeyindex records their real
            ' positions. Each entry shows the name stored at c + 1 plus the 1-based number; a
            ' non-empty second key (c = 1) named Pro appears as Pro(2).
            For Each k As String In Me.rw.EValKey1
                If k <> "" Then
                    ReDim Preserve Me.evalkeyindex(cc)
                    Me.evalkeyindex(cc) = c
                    cc = cc + 1
                    onn = rw.m_EditonName1(c + 1) + "(" + _
                    CStr(c + 1) + ")"
                    Me.editonB.Items.Add(onn)
                End If
                c = c + 1
            Next
            ' With no usable evaluation key the evaluation mode is removed entirely. With exactly
            ' one key, the list and label2 are hidden because there is nothing to choose, but
            ' SelectedIndex 0 still selects that key.
            If (Me.editonB.Items.Count = 0) Then
                Me.evalp.Visible = false
                Me.evalrad.Enabled = false
            Else
                Me.editonB.SelectedIndex = 0
                If Me.editonB.Items.Count = 1 Then
                    Me.editonB.Visible = False
                    label2.Visible = False
                Else
                    Me.editonB.Visible = True
                    label2.Visible = True
                End If
            End If
        End If
    End Sub
    
    Sub IdboxLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing the radio buttons forces an explicit choice unless the creator set NoCheckOff
        ' or the enter option is hidden.
        If (Me.enterrad.Visible _
                    And (Not Me.NoCheckOff)) Then
            Me.enterrad.Checked = false
            Me.evalrad.Checked = false
            Me.dontrad.Checked = false
        End If
    End Sub
    
    Sub DontradCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        checkval
    End Sub
    
    Sub LinkLabel1LinkClicked(ByVal sender As Object, ByVal e As Global.System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' idbox is filled only when rw.getid returns a value; otherwise the typed text stays as it
        ' is.
        Dim midex As String = Me.rw.getid()
        If (midex <> Nothing) Then
            Me.idbox.Text = midex
        End If
        checkval
    End Sub
    
    Sub OkbtnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Locks the form and hands the work to t1, so this handler returns and the wait cursor and
        ' disabled controls can show before the lengthy processing in T1Tick.
        Me.UseWaitCursor = true
        Me.toppanel.Enabled = false
        Me.okbtn.Enabled = false
        Me.button2.Enabled = false
        Me.t1.Enabled = true
    End Sub
    
    ''' <summary>
    ''' Confirms with the user (skipped when noShowMsg is True), then gets a key from
    ''' rw.getUnAuthKey and passes it to rw.ninsyo to unauthorize online. It returns success, error
    ''' code and message in a BackgroundAuthResualt. pd is ByRef because it is replaced with a new
    ''' dialog when the old one has already closed.
    ''' </summary>
    Friend Function UnAuthFlow(ByRef pd As mb.ProgressDialog, Optional ByVal noShowMsg As Boolean = False, Optional ByVal ownerForm As Form = Nothing) As regwid.BackgroundAuthResualt
        If ownerForm Is Nothing Then ownerForm = Me
        
        ' The progress dialog is closed before the confirmation box; an ArgumentException from
        ' Close is swallowed.
        If Not noShowMsg And Not pd.Closing Then
            Try : pd.Close() : Catch ex As ArgumentException : End Try
        End If
        
        Dim baArg As New regwid.BackgroundAuthResualt

        Dim bodyText As String = ResourceStrings.GetText("IDInput_ChangeUnAuth_Body")

        ' rw.productNumber is tested as a Boolean; when true, the body is extended with the
        ' product names.
        If rw.productNumber Then _
            bodyText &= ResourceStrings.GetText("ManUnAuth_body2") & rw.getProductsName()

        If noShowMsg OrElse _
            mb.sharedclass.msgboxex( _
                ResourceStrings.GetText("IDInput_ChangeUnAuth_Title"), _
                bodyText, _
                Me.Text, _
                MessageBoxIcon.Information, _
                MessageBoxButtons.OKCancel _
                ) = Windows.Forms.DialogResult.OK Then

            'start progressbar
            If pd.Closing Then
                pd = New mb.ProgressDialog
                pd.Show(ownerForm)
            End If

            pd.Title = "Please wait..."
            pd.Message = ResourceStrings.GetText("IDInput_UnAuthing")
            pd.PbMuq = True


            'get Key and UnAuth Online!
            Dim unauthKey As String = ""
            ' When getUnAuthKey fails, unauthKey carries the error text rather than a key, so it
            ' becomes errMsg.
            If rw.getUnAuthKey(unauthKey, baArg.errCode) Then
                If rw.ninsyo("", baArg.errMsg, baArg.errCode, True, unauthKey) Then
                    baArg.Success = True
                Else
                    baArg.Success = False
                End If
            Else
                baArg.Success = False
                baArg.errMsg = unauthKey
            End If

            If Not baArg.Success Then
                Dim msgDlg As New ixnono.mb.MessageDialog
                Dim retryNeed As Boolean = False
                msgDlg.Btn3d = DialogResult.Cancel
                msgDlg.Btn2d = DialogResult.Ignore
                msgDlg.Btn1d = DialogResult.Retry
                ' The Ignore button gets the continue text; choosing it leaves Success False and
                ' simply returns the failure.
                msgDlg.Buttontext2 = ixnono.mb.textres.gettexts(ixnono.mb.langtext.ContinueUnauth)
                msgDlg.messagetitle = ResourceStrings.GetText("UnAuthFalied")
                msgDlg.dialogtitle = Me.Text
                msgDlg.Icons = MessageBoxIcon.Exclamation

                ' The codes text, blk, licend and blocked are counted as success with no dialog.
                ' nomak_par stays a silent failure. l_NS gets the offline message, and every other
                ' code gets the error message with errMsg filled in.
                Select Case baArg.errCode
                    Case "text"
                        baArg.Success = True
                    Case "blk"
                        baArg.Success = True
                    Case "licend"
                        baArg.Success = True
                    Case "blocked"
                        baArg.Success = True
                    Case "nomak_par"
                        'do nothing
                    Case "l_NS"
                        pd.Close()

                        msgDlg.message = ResourceStrings.GetText("UnAuthFailedOffline")
                        Select Case msgDlg.showdialog()
                            Case DialogResult.Retry
                                retryNeed = True
                            Case DialogResult.Ignore
                            Case DialogResult.Cancel
                                baArg.errCode = "l_Cancel"
                                GoTo l_exit
                            Case DialogResult.Abort
                                GoTo l_exit
                        End Select
                    Case Else
                        pd.Close()
                        msgDlg.message = String.Format(ResourceStrings.GetText("UnAuthFailedError"), baArg.errMsg)
                        Select Case msgDlg.showdialog()
                            Case DialogResult.Retry
                                retryNeed = True
                            Case DialogResult.Ignore
                            Case DialogResult.Cancel
                                baArg.errCode = "l_Cancel"
                                GoTo l_exit
                        End Select
                End Select

                ' Retry calls this function again with noShowMsg True, so the confirmation is not
                ' repeated; ownerForm is not passed, so it falls back to Me. The retry's result
                ' replaces this one.
                If retryNeed Then Return UnAuthFlow(pd, True)
            End If

        Else
            ' Declining the confirmation yields l_Cancel, which T1Tick treats as the user backing
            ' out rather than a failure.
            baArg.Success = False
            baArg.errCode = "l_Cancel"
        End If
l_exit:
        Return baArg
    End Function

    ''' <summary>
    ''' Does the work started by OkbtnClick, branching on the selected mode. In enter mode, cancel2
    ''' marks that the user backed out, which re-enables OK at the end. Any branch that reaches
    ''' success sets DialogResult to OK, which closes the dialog.
    ''' </summary>
    Sub T1Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.t1.Enabled = false

        Dim pd As New mb.ProgressDialog
        pd.Show(Me)
        pd.Title = "Please wait..."
        pd.Message = Me.label7.Text
        pd.PbMuq = true

        If Me.enterrad.Checked Then
            Me.Update()

            Dim id As String = Me.idbox.Text

            Dim w As String = "7863ZUIISIZHUIHNIWUGBDIWEGUIRYB4758852UHZ54"
            Dim cA As String = id
            Me.UseWaitCursor = true
            For ii2 As Integer = 1 To 100000
                w = "7863ZUIISIZHUIHNIWUGBDIWEGUIRYB4758852UHZ54"
                w = w.Replace("O", "0")
                w = w.Replace("Z", "2")
                w = w.Replace("I", "1")
                cA = cA.Replace("B", "8")
                rw.ToLCode(cA, True, "not", True)
                cA = cA.Replace(ixnono.c.HouStringHelper.ToStr(ii2 Mod 30), ixnono.c.HouStringHelper.ToStr((ii2 + 1) Mod 30))
            Next
            Dim expr As Date = Nothing
            Dim isexp As Boolean = false
            Dim cancel2 As Boolean = False
            ' A non-zero result means the ID is usable; that result is also compared with rw.Rank
            ' below. On zero, expr and isexp are filled by reference and explain the refusal.
            Dim isd As Integer = rw.chkidd(id, isexp, Nothing, Nothing, expr)
            If isd <> 0 Then
                Dim blk As String = ""
                ' A blocked ID is rejected at once, and the text returned in blk is shown in an
                ' error box.
                If Me.rw.blkread(id, blk) Then
                    Me.idbox.infoText = Me.cantUse.Text
                    Me.idbox.IconImg = Global.System.Drawing.SystemIcons.Warning.ToBitmap

                    If Not pd.Closing Then pd.Close()
                    sharedclass.msgboxex(ResourceStrings.stopid, blk, "Error", MessageBoxIcon.Error)

                ElseIf Me.rw.chkwid(id) Then
                    Me.idbox.infoText = "This ID is Used."
                    Me.idbox.IconImg = Global.System.Drawing.SystemIcons.Warning.ToBitmap

                    ' UserActiveNow is written only while actnow is visible, so a hidden option
                    ' leaves the stored value untouched.
                    If Me.actnow.Visible Then _
                    Me.rw.WriteRegistryString( _
                            Me.rw.regpathNow, "UserActiveNow", Me.actnow.Checked, _
                            False _
                                )

                    If (Me.m_vanotact And Me.rw.UseVAKey) Or _
                    (Me.m_EvalnoAct And Me.rw.UseEvalKey) Then
                        Me.actnow.Checked = False
                    End If

                    ' Activation runs only when rw.nined is false. acterr becomes True when
                    ' getmailads or ninsyo fails, with errm and errcode holding the details.
                    If Me.actnow.Checked And Not rw.nined Then
                        pd.Message = Me.label8.Text
                        If Me.rw.getmailads(Me.mad, Me.errcode) Then
                            If Me.eaddress <> "" Then _
                            Me.mad = Me.eaddress
                            Me.acterr = Not Me.rw.ninsyo(Me.mad, Me.errm, Me.errcode, False, 0)
                        Else
                            Me.errm = Me.mad

                            Me.acterr = True
                        End If
                    End If
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    Dim didid As Boolean = false
                    Dim cancel As Boolean = false
                    'check need change id
                    If Me.rw.regok And _
                   ((rw.nined And Not rw.NoActAllID) Or rw.nined_internal) Then
                        ' The same lcodex and the same Rank as stored means the same ID is being
                        ' re-entered, so no unauthorization is needed.
                        If rw.lcodex = rw.ToLCode(id, False, "not", True) And Me.rw.Rank = isd Then
                            '@Do Nothing
                        Else
                            If (Me.rw.sndid And Not isexp) Then
                                '@Do Nothing
                            ElseIf (Not Me.rw.sndid And isexp) And Not _
                            Me.rw.SndReNC Then

                                ' Unauthorize first. A user cancel aborts; any other failure asks
                                ' whether to continue anyway, and Yes sets didid, which triggers
                                ' the final confirmation below.
                                Dim ba As regwid.BackgroundAuthResualt
                                ba = UnAuthFlow(pd)

                                If Not ba.Success Then
                                    If ba.errCode = "l_Cancel" Then
                                        cancel2 = True
                                    Else

                                        If Not pd.Closing Then pd.Close()
                                        If sharedclass.msgboxex( _
                                        ResourceStrings.GetText("IDInput_ChangeW_Title"), _
                                        ResourceStrings.GetText("IDInput_ChangeW1_Body"), _
                                        Me.Text, MessageBoxIcon.Warning, _
                                        MessageBoxButtons.YesNo _
                                        ) = DialogResult.No Then
                                            cancel2 = True
                                        Else
                                            cancel = True
                                            didid = True
                                        End If
                                    End If
                                End If
                            ElseIf (Not Me.rw.sndid And isexp) And Me.rw.SndReNC Then
                                If Not pd.Closing Then pd.Close()
                                If sharedclass.msgboxex( _
                                ResourceStrings.GetText("IDInput_ChangeW_Title"), _
                                ResourceStrings.GetText("IDInput_ChangeW2_Body"), _
                                Me.Text, MessageBoxIcon.Warning, _
                                MessageBoxButtons.YesNo _
                                ) = DialogResult.No Then
                                    cancel2 = True
                                Else
                                    Dim ba As regwid.BackgroundAuthResualt
                                    ba = UnAuthFlow(pd)
                                    If Not ba.Success AndAlso ba.errCode = "l_Cancel" Then
                                        cancel2 = True
                                    End If
                                    didid = True
                                End If
                                
                            ElseIf Me.rw.VAHaveNotAct And rw.UseVAKey Then
                                '@Do Nothing
                            Else
                                Dim ba As regwid.BackgroundAuthResualt
                                ba = UnAuthFlow(pd)

                                If Not ba.Success Then
                                    If ba.errCode = "l_Cancel" Then
                                        cancel2 = True
                                    Else
                                        
                                        If Not pd.Closing Then pd.Close()
                                        If sharedclass.msgboxex( _
                                        ResourceStrings.GetText("IDInput_ChangeW_Title"), _
                                        ResourceStrings.GetText("IDInput_ChangeW3_Body"), _
                                        Me.Text, MessageBoxIcon.Warning, _
                                        MessageBoxButtons.YesNo _
                                        ) = DialogResult.No Then
                                            cancel2 = True
                                        Else
                                            cancel = True
                                            didid = True
                                        End If
                                    End If
                                End If
                                
                            End If
                        End If
                    ElseIf (Not Me.rw.sndid And isexp) And Me.rw.SndReNC Then

                        If Not pd.Closing Then pd.Close()
                        If sharedclass.msgboxex( _
                        ResourceStrings.GetText("IDInput_RegW_Title"), _
                        ResourceStrings.GetText("IDInput_RegW4_Body"), _
                        Me.Text, MessageBoxIcon.Warning, _
                        MessageBoxButtons.YesNo _
                        ) = DialogResult.No Then
                            cancel2 = True
                        Else
                            didid = True
                        End If
                    ElseIf CBool(Me.rw.ReadRegistryString(Me.rw.regpathNow, "checkd", "False", False, False)) Then
                        If rw.lcodex = rw.ToLCode(id, False, "not", True) And Me.rw.Rank = isd Then
                            '@Do Nothing
                        Else
                            If Not pd.Closing Then pd.Close()
                            If sharedclass.msgboxex( _
                            ResourceStrings.GetText("IDInput_ChangeW_Title"), _
                            ResourceStrings.GetText("IDInput_ChangeW3_Body"), _
                            Me.Text, MessageBoxIcon.Warning, _
                            MessageBoxButtons.YesNo _
                            ) = DialogResult.No Then
                                cancel2 = True
                            Else
                                didid = True
                            End If
                        End If
                    End If

                    ' Restores the working message in case an unauthorization run replaced it,
                    ' provided the dialog is still open.
                    If Not pd.Closing Then pd.Message = Me.label7.Text
                    ' Any path that went ahead despite a warning gets one last Yes/No question,
                    ' with No as the default button.
                    If (didid) Then
                        If Not pd.Closing Then pd.Close()
                        If sharedclass.msgboxex( _
                        ResourceStrings.GetText("IDInput_RegWc_Title"), _
                        ResourceStrings.GetText("IDInput_RegWc_Body"), _
                        Me.Text, MessageBoxIcon.Warning, _
                        MessageBoxButtons.YesNo, _
                        MessageBoxDefaultButton.Button2 _
                        ) = DialogResult.No Then
                            cancel2 = True
                        End If
                    End If
                    ' When rw.Idels is set and lidou_ch(isexp) is false, lidou must succeed before
                    ' writing; otherwise regfailed is shown and the write is skipped.
                    If Not cancel2 And Me.rw.Idels And Not Me.rw.lidou_ch(isexp) Then
                        If Not pd.Closing Then pd.Close()
                        Me.Focus()
                        If Not Me.rw.lidou(isexp) Then
                            Me.idbox.infoText = Me.regfailed.Text
                            Me.idbox.IconImg = Global.System.Drawing.SystemIcons.Error.ToBitmap
                            cancel2 = True
                            Me.okbtn.Enabled = True
                        End If
                    End If
                    ' Every prompt above closes the progress dialog first, so it is rebuilt here
                    ' for the write step.
                    If pd.Closing Then _
                        pd = New mb.ProgressDialog : _
                        pd.Show(Me) : _
                        pd.Title = "Please wait..." : _
                        pd.Message = Me.label7.Text : pd.PbMuq = True
                    If Not cancel2 Then
                        For ii2 As Integer = 1 To 50000
                            w = "7863ZUIISIZHUIHNIWUGBDIWEGUIRYB4758852UHZ54"
                            w = w.Replace("O", "0")
                            w = w.Replace("Z", "2")
                            w = w.Replace("I", "1")
                            cA = cA.Replace("B", "8")
                            Me.rw.ToLCode(cA, True, "not", True)
                            cA = cA.Replace(ixnono.c.HouStringHelper.ToStr(ii2 Mod 30), ixnono.c.HouStringHelper.ToStr((ii2 + 1) Mod 30))
                        Next
                    End If
                    'Write id
                    If Not cancel2 AndAlso Me.rw.wriid(id) Then

                        If Me.actnow.Visible Then _
                                        Me.rw.WriteRegistryString( _
                                                Me.rw.regpathNow, "UserActiveNow", _
                                                Me.actnow.Checked, _
                                                False _
                                                    )

                        If (Me.m_vanotact And Me.rw.UseVAKey) Or _
                                (Me.m_EvalnoAct And Me.rw.UseEvalKey) Then
                            Me.actnow.Checked = False
                        End If

                        ' Activation is attempted only after a successful write, and again only
                        ' when rw.nined is false; its result is left in acterr, errm and errcode,
                        ' and the dialog closes with OK either way.
                        If Me.actnow.Checked Then
                            pd.Message = Me.label8.Text
                            If Not Me.rw.nined Then
                                If Me.rw.getmailads(Me.mad, Me.errcode) Then
                                    If Me.eaddress <> "" Then _
                                    Me.mad = Me.eaddress
                                    Me.acterr = Not Me.rw.ninsyo(Me.mad, Me.errm, Me.errcode, False, 0)
                                Else
                                    Me.errm = Me.mad

                                    Me.acterr = True
                                End If
                            End If
                        End If
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        If Not pd.Closing Then pd.Close()
                        Exit Sub
                    Else
                        ' A user cancel just re-enables OK; otherwise the write itself failed, and
                        ' regfailed2 is shown.
                        If cancel2 Then
                            Me.okbtn.Enabled = True
                        Else
                            Me.idbox.infoText = Me.regfailed2.Text
                            Me.idbox.IconImg = Global.System.Drawing.SystemIcons.Error.ToBitmap
                        End If
                    End If
                End If

            Else
                ' A zero from chkidd with no date or DateTime.MaxValue shows the plain cannot-use
                ' text; when a real date came back, the enterexp text is shown instead.
                If ((expr.Equals(Nothing) _
                            Or expr.Equals(DateTime.MaxValue))) Then
                    Me.idbox.infoText = Me.cantUse.Text
                    Me.idbox.IconImg = Global.System.Drawing.SystemIcons.Warning.ToBitmap
                Else
                    Me.idbox.infoText = Me.enterexp.Text
                    Me.idbox.IconImg = Global.System.Drawing.SystemIcons.Warning.ToBitmap
                End If
            End If
            ' After a failure, OK is enabled again only when the user cancelled.
            Me.okbtn.Enabled = cancel2
        End If
        ' Skip mode closes with OK and never attempts activation.
        If Me.dontrad.Checked Then
            Me.actnow.Checked = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        If Me.evalrad.Checked Then
            Dim w As String = "7863ZUIISIZHUIHNIWUGBDIWEGUIRYB4758852UHZ54"
            Dim i As Integer
            For i = 1 To 1000000
                w = "7863ZUIISIZHUIHNIWUGBDIWEGUIRYB4758852UHZ54"
                w = w.Replace("O", "0")
                w = w.Replace("Z", "2")
                w = w.Replace("I", "1")
            Next
            ' The list index goes through evalkeyindex; with EValKey1 = {"", "K2", "K3"} the list
            ' has two entries, evalkeyindex is {1, 2}, and picking the second entry uses
            ' EValKey1(2).
            Dim muq As String = Me.rw.EValKey1(Me.evalkeyindex(Me.editonB.SelectedIndex))
            ' The same lidou step as in enter mode, with False for the expiry flag; on failure the
            ' controls are restored here and the dialog stays open.
            If Me.rw.Idels And Not Me.rw.lidou_ch(False) Then
                If Not pd.Closing Then pd.Close()
                Me.Focus()
                If Not Me.rw.lidou(False) Then
                    sharedclass.msgboxex( _
                            ResourceStrings.GetText("NoEluaAccepted"), _
                            Me.regfailed.Text, _
                            "ERROR", _
                            MessageBoxIcon.Error _
                            )
                    
                    Me.okbtn.Enabled = true
                    Me.UseWaitCursor = false
                    Me.button2.Enabled = true
                    Me.toppanel.Enabled = true
                    Exit Sub
                End If
            End If
            If pd.Closing Then _
            pd = New mb.ProgressDialog : _
            pd.Show(Me) : _
            pd.Title = "Please wait..." : _
            pd.Message = Me.label7.Text : pd.PbMuq = True
            ' If wriid fails but chkwid finds the key already stored, that still counts as
            ' success.
            If Me.rw.wriid(muq) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                pd.Close()
                Me.actnow.Checked = False
                Exit Sub
            Else
                If Me.rw.chkwid(muq) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    pd.Close()
                    Me.actnow.Checked = False
                    Exit Sub
                Else
                    sharedclass.msgboxex( _
                    "Error!", _
                    "Trial ID when you are installing the error occurred.", _
                    "ERROR", _
                    MessageBoxIcon.Error _
                    )
                    
                    Me.okbtn.Enabled = True
                End If
            End If
        End If
        ' Common exit for every path that did not close the dialog: restores the controls that
        ' OkbtnClick disabled.
        If Not pd.Closing Then pd.Close()
        Me.UseWaitCursor = false
        Me.button2.Enabled = true
        Me.toppanel.Enabled = true
        Me.idbox.Focus
    End Sub
    
    Sub IdInputUIShown(ByVal sender As Object, ByVal e As System.EventArgs)
        checkval
    End Sub
    
    Sub ToppanelPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
    
    Sub ActnowCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Entering an alternate address only makes sense when activation will run, so linkLabel2
        ' follows actnow.
        Me.linkLabel2.Enabled = Me.actnow.Checked
    End Sub
    
    Sub LinkLabel2LinkClicked(ByVal sender As Object, ByVal e As Global.System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The current eaddress is offered as the default, and the typed value is kept only when
        ' the input box was not cancelled.
        Dim ea As String = mb.sharedclass.inbox( _
                                Me.label9.Text, Me.label10.Text, Me.eaddress, False, Me.label11.Text)
        If Not mb.sharedclass.Canceled Then
            Me.eaddress = ea
        End If
    End Sub
    
    Sub LinkLabel3LinkClicked(ByVal sender As Object, ByVal e As Global.System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Me.rw.polshow
    End Sub
End Class
