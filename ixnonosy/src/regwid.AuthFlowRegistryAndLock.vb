' Runs the activation dialogs of the regwid form, keeps settings and a product list in the
' registry, and guards activation work with a cross-process lock. AuthUIWorkflow turns the error
' code of a failed attempt into one of several choice dialogs. Depending on the button pressed, it
' retries online, runs IDInputUIFlow, or shows this form modally, and it calls itself again after
' a failure or a cancel until it reaches a result to return. Each of those interactive steps first
' takes the lock through lockgui, which wraps TryLock. TryLock combines a named mutex, an
' off-Windows file lock and an ActLock registry value, and unlock clears all three. The registry
' helpers send reads and writes either through regtool or straight to HKEY_LOCAL_MACHINE or
' HKEY_USERS, according to _ehmhFlag and the userD argument; before a direct machine write they
' move values out of the UAC virtual store and widen the key's ACL once.
Imports System.Drawing.Text
Imports System.Management
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Threading
Imports System.Security.AccessControl
Imports System.Security.Principal

Partial Public Class regwid
    Inherits Form


    ''' <summary>
    ''' Outcome of an activation step, passed into and returned from AuthUIWorkflow and
    ''' IDInputUIFlow. AuthUIWorkflow chooses its dialog from errCode. IDInputUIFlow sets the codes
    ''' l_NoAct and l_Cancel itself.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Structure BackgroundAuthResualt
        ''' <summary>
        ''' False on a structure made with New until a step sets it, so every failure path only has
        ''' to fill in the code and message.
        ''' </summary>
        Public Success As Boolean
        ''' <summary>
        ''' Shown inside the dialog body by AuthUIWorkflow, below the generic failure text.
        ''' </summary>
        Public errMsg As String
        ''' <summary>
        ''' Short code string. Comparison is exact and case-sensitive in every Select Case of this
        ''' file.
        ''' </summary>
        Public errCode As String
    End Structure

#Region "高レベル認証関数"

    ''' <summary>
    ''' Shows the dialog matching a failed result and acts on the button chosen. Each retry or
    ''' cancel recurses, so repeated retries deepen the call stack until a success, an l_NoAct or a
    ''' dismissal ends the chain. An empty or "actx" workflowid means the dialog is picked from
    ''' resualt.errCode; any other id forces that dialog. When no dialog case matches, or the user
    ''' dismisses one, the incoming result comes back unchanged.
    ''' </summary>
    Private Function AuthUIWorkflow(ByVal resualt As BackgroundAuthResualt, Optional ByVal workflowid As String = "") As BackgroundAuthResualt
        Dim FinalResualt As BackgroundAuthResualt = resualt

        ' Mapping example: errCode "makkey" with an empty id selects "acta", and "licend" selects
        ' "idexp". A code that has no entry leaves the id as it was. Under an empty id the method
        ' then returns with no dialog at all, while under "actx" the next step decides.
        If workflowid = "" Or workflowid = "actx" Then
            Select Case resualt.errCode
                Case "noida"
                    workflowid = "actover"
                Case "text"
                    workflowid = "id"
                Case "makmax"
                    workflowid = "actover"
                Case "makkey"
                    workflowid = "acta"
                Case "mak_dis"
                    workflowid = "act"
                Case "licend"
                    workflowid = "idexp"
                Case "blocked"
                    workflowid = "id"
                Case "idmismatch_param"
                    workflowid = "id"
                Case "l_NoEnable"
                    workflowid = "actm"
                ' These two codes only replace the message text and keep the id. resualt is a
                ' ByVal structure copy and FinalResualt was copied from it earlier, so the new
                ' text shows up in a dialog body but not in the returned result.
                Case "l_NS"
                    resualt.errMsg = ResourceStrings.GetText("InternetConnectMessing")
                Case "l_NI"
                    resualt.errMsg = ResourceStrings.GetText("ServerWrong")
            End Select
        End If

        ' Fallback for "actx" when errCode selected nothing. A registered state leads to the retry
        ' dialog, and an expired one to the expiry dialog. If neither flag is set the id stays
        ' "actx", no Case matches, and FinalResualt is returned.
        If workflowid = "actx" Then
            If Me.regok Then
                workflowid = "act"
            ElseIf Me.Exped Then
                workflowid = "idexp"
            End If
        End If

        ' The buttons are numbered by position. Their meaning changes from case to case: for
        ' instance, button 2 is Change ID under "actover" but manual activation under "act", so
        ' check each case before renumbering.
        Dim msg As New mb.selectform2
        msg.Title = Me.dsoftname & " " & Me.GetEditonName(True)
        Select Case workflowid
            Case "actover"
                msg.BodyTitle = ResourceStrings.GetText("ActiveFailed")
                msg.Body = ResourceStrings.GetText("ActiveFailed2") & vbCrLf & resualt.errMsg & vbCrLf & ResourceStrings.GetText("ActFail_Over") & vbCrLf & Me.nwindotext
                msg.btn1Text = ResourceStrings.GetText("RetryActiveOnline")
                msg.btn1Note = ResourceStrings.GetText("RetryActivationUnAuthed")
                msg.btn2Visible = True
                msg.btn2Text = ResourceStrings.GetText("ChangeID")
                msg.btn2Note = ResourceStrings.GetText("ChangeID2")
                msg.btn3Visible = Me.regok
                msg.btn3Text = ResourceStrings.GetText("ManualActivation")
                msg.btn3Note = ResourceStrings.GetText("ManualActivation2")
                msg.showcancel = True
                ' go returns 1 to 3 for the buttons, and -1 or 0 when the dialog is dismissed. A
                ' dismissal drops through to the final Return of the unchanged input result.
                Select Case msg.go()
                    Case 1
                        '復活
                        If Me.lockgui() = False Then
                            ' When the lock cannot be taken, lockgui has already warned the user.
                            ' The same dialog is then shown again with the original arguments.
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        Dim pgd = New mb.ProgressDialog()
                        pgd.Show()
                        pgd.Title = Me.dsoftname & " " & Me.GetEditonName(True)
                        pgd.Message = ResourceStrings.GetText("AcitveProgress")
                        ' Online retry, run while the progress dialog is visible. errMsg and
                        ' errCode are filled ByRef so that a failure can be fed straight back into
                        ' the error-code mapping.
                        FinalResualt.Success = Me.ninsyo(Me.lastMailAds, FinalResualt.errMsg, FinalResualt.errCode, False, 0)
                        ' On this path the data is written whether or not the retry succeeded, and
                        ' before the progress dialog closes. The "idexp" path writes only on
                        ' success.
                        Me.wridat()
                        pgd.Close()
                        Me.unlock()
                        If FinalResualt.Success Then
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)

                            Return FinalResualt
                        Else
                            ' The retry failed. "actx" maps the new errCode to a fresh dialog, so
                            ' for example a "licend" from the server moves the user on to the
                            ' expiry dialog.
                            Return AuthUIWorkflow(FinalResualt, "actx")
                        End If
                    Case 2
                        FinalResualt = Me.IDInputUIFlow()
                        If FinalResualt.Success Then
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)

                            Return FinalResualt
                        Else
                            ' l_NoAct means the ID was accepted without activating, so the chain
                            ' stops there. l_Cancel, which is also returned when the lock is busy,
                            ' shows the previous dialog again. Any other error is mapped anew
                            ' through "actx".
                            Select Case FinalResualt.errCode
                                Case "l_NoAct"
                                    Return FinalResualt
                                Case "l_Cancel"
                                    Return AuthUIWorkflow(resualt, workflowid)
                                Case Else
                                    Return AuthUIWorkflow(FinalResualt, "actx")
                            End Select
                        End If
                    Case 3
                        If Me.lockgui() = False Then
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        ' Manual activation shows this form modally. nochangeid is raised for the
                        ' duration of the modal form and then restored, so the caller's setting
                        ' survives. After unlock the incoming result is returned, whatever the
                        ' form did.
                        Dim oldNochangeid As Boolean
                        oldNochangeid = Me.nochangeid
                        Me.nochangeid = True
                        Me.SkipWelcome = True
                        Me.ShowDialog()
                        Me.unlock()
                        Me.nochangeid = oldNochangeid
                    ' A dismissed dialog leaves the workflow and hands back the input result.
                    Case -1, 0
                End Select
            ' Expiry dialog. Its buttons are the same as under "actover", but the body starts with
            ' the error message and uses the expiry-specific texts.
            Case "idexp"
                msg.BodyTitle = ResourceStrings.GetText("ActiveExp")
                msg.Body = resualt.errMsg & vbCrLf & ResourceStrings.GetText("ActFail_exp") & vbCrLf & Me.nwindotext
                msg.btn1Text = ResourceStrings.GetText("RetryActiveOnline_exp")
                msg.btn1Note = ResourceStrings.GetText("RetryActiveOnline_expd")
                msg.btn2Visible = True
                msg.btn2Text = ResourceStrings.GetText("ChangeID")
                msg.btn2Note = ResourceStrings.GetText("ChangeID2")
                msg.btn3Visible = Me.regok
                msg.btn3Text = ResourceStrings.GetText("ManualActivation")
                msg.btn3Note = ResourceStrings.GetText("ManualActivation2")
                msg.showcancel = True

                Select Case msg.go()
                    Case 1
                        '復活
                        If Me.lockgui() = False Then
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        Dim pgd = New mb.ProgressDialog()
                        pgd.Show()
                        pgd.Title = Me.dsoftname & " " & Me.GetEditonName(True)
                        pgd.Message = ResourceStrings.GetText("AcitveProgress")
                        FinalResualt.Success = Me.ninsyo(Me.lastMailAds, FinalResualt.errMsg, FinalResualt.errCode, False, 0)

                        pgd.Close()
                        Me.unlock()

                        ' Unlike "actover" and "act", this path writes the data only when the
                        ' retry succeeded, after the lock has already been released.
                        If FinalResualt.Success Then
                            Me.wridat()
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)

                            Return FinalResualt
                        Else
                            Return AuthUIWorkflow(FinalResualt, "actx")
                        End If
                    Case 2
                        FinalResualt = Me.IDInputUIFlow
                        If FinalResualt.Success Then
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)

                            Return FinalResualt
                        Else
                            Select Case FinalResualt.errCode
                                Case "l_NoAct"
                                    Return FinalResualt
                                Case "l_Cancel"
                                    Return AuthUIWorkflow(resualt, workflowid)
                                Case Else
                                    Return AuthUIWorkflow(FinalResualt, "actx")
                            End Select
                        End If
                    Case 3
                        If Me.lockgui() = False Then
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        Dim oldNochangeid As Boolean
                        oldNochangeid = Me.nochangeid
                        Me.nochangeid = True
                        Me.SkipWelcome = True
                        Me.ShowDialog()
                        Me.unlock()
                        Me.nochangeid = oldNochangeid
                    Case -1, 0

                End Select
            ' Dialog for ID problems. There is no online retry, and manual activation appears only
            ' when regok is set. Button 3 stays hidden, so go should only return 1, 2, 0 or -1
            ' here.
            Case "id"
                msg.BodyTitle = ResourceStrings.GetText("ActiveFailed")
                msg.Body = ResourceStrings.GetText("ActiveFailed2") & vbCrLf & resualt.errMsg & vbCrLf & ResourceStrings.GetText("ActFail_ID") & vbCrLf & Me.nwindotext
                msg.btn1Text = ResourceStrings.GetText("ChangeID")
                msg.btn1Note = ResourceStrings.GetText("ChangeID2")
                msg.btn2Visible = Me.regok
                msg.btn2Text = ResourceStrings.GetText("ManualActivation")
                msg.btn2Note = ResourceStrings.GetText("ManualActivation2")
                msg.btn3Visible = False
                msg.showcancel = True
                Select Case msg.go()
                    Case 1
                        FinalResualt = Me.IDInputUIFlow
                        If FinalResualt.Success Then
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)
                            Return FinalResualt
                        Else
                            Select Case FinalResualt.errCode
                                Case "l_NoAct"
                                    Return FinalResualt
                                Case "l_Cancel"
                                    Return AuthUIWorkflow(resualt, workflowid)
                                Case Else
                                    Return AuthUIWorkflow(FinalResualt, "actx")
                            End Select
                        End If
                    Case 2
                        If Me.lockgui() = False Then
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        Dim oldNochangeid As Boolean
                        oldNochangeid = Me.nochangeid
                        Me.nochangeid = True
                        Me.SkipWelcome = True
                        Me.ShowDialog()
                        Me.unlock()
                        Me.nochangeid = oldNochangeid
                    Case -1, 0

                End Select
            ' Retry dialog. Button 2 is manual activation and button 3 is Change ID; the Case
            ' blocks below are ordered 1, 3, 2 to match.
            Case "act"
                msg.BodyTitle = ResourceStrings.GetText("ActiveFailed")
                msg.Body = ResourceStrings.GetText("ActiveFailed2") & vbCrLf & resualt.errMsg & vbCrLf & Me.nwindotext
                msg.btn1Text = ResourceStrings.GetText("RetryActiveOnline")
                msg.btn1Note = ResourceStrings.GetText("RetryActivationInterNet")
                msg.btn2Visible = Me.regok
                msg.btn2Text = ResourceStrings.GetText("ManualActivation")
                msg.btn2Note = ResourceStrings.GetText("ManualActivation3")
                msg.btn3Visible = True
                msg.btn3Text = ResourceStrings.GetText("ChangeID")
                msg.btn3Note = ResourceStrings.GetText("ChangeID2")
                msg.showcancel = True
                Select Case msg.go()
                    Case 1
                        If Me.lockgui() = False Then
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        Dim pgd = New mb.ProgressDialog()
                        pgd.Show()
                        pgd.Title = Me.dsoftname & " " & Me.GetEditonName(True)
                        pgd.Message = ResourceStrings.GetText("AcitveProgress")
                        FinalResualt.Success = Me.ninsyo(Me.lastMailAds, FinalResualt.errMsg, FinalResualt.errCode, False, 0)
                        Me.wridat()
                        pgd.Close()

                        Me.unlock()
                        If FinalResualt.Success Then
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)

                            Return FinalResualt
                        Else
                            Return AuthUIWorkflow(FinalResualt, "actx")
                        End If
                    Case 3
                        FinalResualt = Me.IDInputUIFlow
                        If FinalResualt.Success Then
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)

                            Return FinalResualt
                        Else
                            Select Case FinalResualt.errCode
                                Case "l_NoAct"
                                    Return FinalResualt
                                Case "l_Cancel"
                                    Return AuthUIWorkflow(resualt, workflowid)
                                Case Else
                                    Return AuthUIWorkflow(FinalResualt, "actx")
                            End Select
                        End If
                    Case 2
                        If Me.lockgui() = False Then
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        Dim oldNochangeid As Boolean
                        oldNochangeid = Me.nochangeid
                        Me.nochangeid = True
                        Me.SkipWelcome = True
                        ' This is the only manual path that sets _closeWithoutSave before showing
                        ' the form, and nothing in this method resets it afterwards.
                        Me._closeWithoutSave = True
                        Me.ShowDialog()
                        Me.unlock()
                        Me.nochangeid = oldNochangeid
                    Case -1, 0
                End Select
            ' Here button 1 opens the form for activation and button 2 changes the ID. That is why
            ' Case 2 comes before Case 1 below.
            Case "acta"
                msg.BodyTitle = ResourceStrings.GetText("ActiveFailed")
                msg.Body = ResourceStrings.GetText("ActiveFailed2") & vbCrLf & resualt.errMsg & vbCrLf & ResourceStrings.GetText("ActFail_Info") & vbCrLf & Me.nwindotext
                msg.btn1Text = ResourceStrings.GetText("DoActivation")
                msg.btn1Note = ResourceStrings.GetText("DoActivationInfo")
                msg.btn2Visible = True
                msg.btn2Text = ResourceStrings.GetText("ChangeID")
                msg.btn2Note = ResourceStrings.GetText("ChangeID2")
                msg.btn3Visible = False
                msg.showcancel = True
                Select Case msg.go()
                    Case 2
                        FinalResualt = Me.IDInputUIFlow
                        If FinalResualt.Success Then
                            mb.sharedclass.msgboxex(ResourceStrings.GetText("ActiveSuccuss"), ResourceStrings.GetText("ActiveSuccuss2"), msg.Title, MessageBoxIcon.Information)

                            Return FinalResualt
                        Else
                            Select Case FinalResualt.errCode
                                Case "l_NoAct"
                                    Return FinalResualt
                                Case "l_Cancel"
                                    Return AuthUIWorkflow(resualt, workflowid)
                                Case Else
                                    Return AuthUIWorkflow(FinalResualt, "actx")
                            End Select
                        End If
                    Case 1
                        If Me.lockgui() = False Then
                            Return AuthUIWorkflow(resualt, workflowid)
                        End If
                        Dim oldNochangeid As Boolean
                        oldNochangeid = Me.nochangeid
                        Me.nochangeid = True
                        Me.SkipWelcome = True
                        Me.ShowDialog()
                        Me.unlock()
                        Me.nochangeid = oldNochangeid
                    Case -1, 0

                End Select
            ' Goes straight to the modal form without a choice dialog. If the lock is busy, the
            ' incoming result is returned as it is.
            Case "actm"
                If Me.lockgui() = False Then
                    Return FinalResualt
                End If
                Dim oldNochangeid As Boolean
                oldNochangeid = Me.nochangeid
                Me.nochangeid = True
                Me.ShowDialog()
                Me.nochangeid = oldNochangeid
        End Select
        ' Common exit for dismissed dialogs, for manual-activation paths and for ids that match no
        ' dialog.
        Return FinalResualt
    End Function

    ''' <summary>
    ''' Asks for a new ID in IdInputUI while holding the lock, and turns the dialog outcome into a
    ''' result. The lock is released on every path once it has been taken.
    ''' </summary>
    Private Function IDInputUIFlow() As BackgroundAuthResualt
        Dim rtn As New BackgroundAuthResualt

        ' A busy lock is reported as l_Cancel, so callers react exactly as if the user had
        ' cancelled and show their previous dialog again.
        If Me.lockgui() = False Then
            rtn.Success = False
            rtn.errCode = "l_Cancel"
            Return rtn
        End If
        Dim idForm As New IdInputUI
        idForm.rw = Me
        ' The mode choices are hidden, with "enter ID" and "activate now" preset. The form
        ' therefore opens in enter-and-activate mode unless its own controls change actnow.
        idForm.dontrad.Visible = False
        idForm.evalp.Visible = False
        idForm.evalrad.Visible = False
        idForm.dontrad.Visible = False
        idForm.enterrad.Checked = True
        idForm.enterrad.Visible = False
        idForm.idbox.Focus()
        idForm.m_vanotact = Me.VAHaveNotAct
        idForm.m_EvalnoAct = False
        idForm.actnow.Visible = False
        idForm.actnow.Checked = True
        ' This assignment overrides the False set a few lines earlier, so the form receives
        ' m_EvalHaveNotAct.
        idForm.m_EvalnoAct = Me.m_EvalHaveNotAct
        idForm.linkLabel2.Visible = True
        rtn.Success = False
        If idForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Checked in order: an unchecked actnow yields l_NoAct, then an error flagged by the
            ' form passes on its message and code, and only otherwise is the step a success.
            If idForm.actnow.Checked = False Then
                rtn.errCode = "l_NoAct"
                rtn.errMsg = "NoAct"
            ElseIf idForm.acterr Then
                rtn.errMsg = idForm.errm
                rtn.errCode = idForm.errcode
            Else


                rtn.Success = True
            End If
        Else
            ' Any dialog result other than OK, including closing the window, is treated as a
            ' cancel.
            rtn.errCode = "l_Cancel"
            rtn.errMsg = "Cancel"
        End If


        Me.unlock()
        Return rtn
    End Function

#End Region

#Region "レジストリアクセス"

    ''' <summary>
    ''' Passes the identity data to ids.idsx together with _systemId and url. msgorid is ByRef, so
    ''' the callee can hand back text through it.
    ''' </summary>
    Public Function SubmitIdentity(ByVal ke As String, _
                          ByVal lan As String, ByVal pin As String, ByRef msgorid As String) As Boolean

        Return ids.idsx(ke, lan, pin, _systemId, url, msgorid)
    End Function
    ''' <summary>
    ''' The same as the overload above, except that swid picks SecondarySerialId instead of
    ''' PrimarySerialId in place of _systemId.
    ''' </summary>
    Public Function SubmitIdentity(ByVal ke As String, _
                          ByVal lan As String, ByVal pin As String, ByRef msgorid As String, ByVal swid As Boolean) As Boolean
        Dim xsid As String
        If swid = True Then
            xsid = SecondarySerialId
        Else
            xsid = PrimarySerialId
        End If

        Return ids.idsx(ke, lan, pin, xsid, url, msgorid)
    End Function
    ''' <summary>
    ''' Passes both serial ids to ids.getid, the primary first and the secondary as the third
    ''' argument.
    ''' </summary>
    Public Function getid() As String


        Return ids.getid(PrimarySerialId, url, SecondarySerialId)
    End Function
    ''' <summary>
    ''' genid takes priority: when it is True, _systemId is used and swid is ignored. An empty
    ''' string is passed where the parameterless overload passes the secondary id.
    ''' </summary>
    Public Function getid(ByVal genid As Boolean, Optional ByVal swid As Boolean = False) As String

        Dim xsid As String

        If genid Then
            xsid = _systemId
        Else
            If swid Then
                xsid = SecondarySerialId
            Else
                xsid = PrimarySerialId
            End If
        End If
        Return ids.getid(xsid, url, "")
    End Function
    ''' <summary>
    ''' Opens the payment page for the chosen serial id. url is prefixed directly, so it has to end
    ''' with whatever separator the page path needs.
    ''' </summary>
    Public Sub showpayurl(Optional ByVal swid As Boolean = False)

        Dim xsid As String

        If swid Then
            xsid = SecondarySerialId
        Else
            xsid = PrimarySerialId
        End If
        OpenPage(url + "moritapi2.php?sid=" + xsid)
    End Sub
    ''' <summary>
    ''' Like the overload above, but the rank, ke, zra and pin parameters are added to the query
    ''' string exactly as they are passed.
    ''' </summary>
    Public Sub showpayurl(ByVal lan As String, ByVal olke As String, ByVal oll As String, ByVal olp As String, Optional ByVal swid As Boolean = False)

        Dim xsid As String

        If swid Then
            xsid = SecondarySerialId
        Else
            xsid = PrimarySerialId
        End If
        OpenPage(url + "moritapi2.php?sid=" + xsid + "&rank=" + lan + "&ke=" + olke + "&zra=" + oll + "&pin=" + olp)
    End Sub


    ''' <summary>
    ''' Routes a read. With _ehmhFlag or kaiseM set, userD reads HKEY_LOCAL_MACHINE directly and
    ''' anything else goes through regtool.strregreadm. With neither set, every read goes through
    ''' regtool.strregread. kaiseM exists only on reads, so it cannot force a write onto the
    ''' matching path.
    ''' </summary>
    Public Function ReadRegistryString(ByVal path As String, ByVal name As String, Optional ByVal noval As String = Nothing, Optional ByVal userD As Boolean = False, Optional ByVal kaiseM As Boolean = False) As String
        Dim NoValx As Boolean
        If _ehmhFlag Or kaiseM Then
            ' NoValx starts False, and strregreadmu only ever sets it to True. That is what allows
            ' it to signal a missing or empty value here.
            If userD Then
                Dim value As String = strregreadmu(path, name, noval, NoValx)
                If NoValx Then
                    ' Fallback example: when "Software\A" has no value "x" under HKLM, the method
                    ' reads HKEY_USERS\.DEFAULT\Software\A. If that is missing too, it returns
                    ' noval.
                    value = strregreadu(".DEFAULT\" + path, name, noval, NoValx)
                End If
                Return value
            Else
                Return regtool.strregreadm(path, name, noval)
            End If

        Else
            Return regtool.strregread(path, name, noval)
        End If
    End Function
    ''' <summary>
    ''' A userD write always goes straight to HKLM through strregsetmu, whatever _ehmhFlag says,
    ''' while a userD read without the flag goes through regtool. A value written with userD
    ''' therefore may not be the one a later userD read sees when the flag is off.
    ''' </summary>
    Public Sub WriteRegistryString(ByVal path As String, ByVal name As String, ByVal vl As String, Optional ByVal userD As Boolean = False)
        If userD Then
            strregsetmu(path, name, vl)
            Return
        End If
        If _ehmhFlag Then
            If userD Then
                strregsetmu(path, name, vl)
            Else
                regtool.strregsetm(path, name, vl)
            End If

        Else
            regtool.strregset(path, name, vl)
        End If
    End Sub
    ''' <summary>
    ''' userD only matters when _ehmhFlag is set. A missing key gives Nothing from reglistmu, and
    ''' callers check for it.
    ''' </summary>
    Public Function ListRegistryValues(ByVal path As String, Optional ByVal userD As Boolean = False) As String()
        If _ehmhFlag Then
            If userD Then
                Return reglistmu(path)
            Else
                Return regtool.reglistm(path)
            End If
        Else
            Return regtool.reglist(path)
        End If
    End Function
    ''' <summary>
    ''' Follows the same routing as WriteRegistryString: a userD delete goes to HKLM through
    ''' strregdelmu, whatever the flag says.
    ''' </summary>
    Public Sub DeleteRegistryValue(ByVal path As String, ByVal name As String, Optional ByVal userD As Boolean = False)
        If userD Then
            strregdelmu(path, name)
            Return
        End If
        If _ehmhFlag Then
            If userD Then
                strregdelmu(path, name)
            Else
                regtool.strregdelm(path, name)
            End If
        Else
            regtool.strregdel(path, name)
        End If

    End Sub


    ''' <summary>
    ''' Reads HKEY_USERS read-only. In VB, comparing with Nothing also matches an empty string, so
    ''' an empty value returns noval just like a missing one. A missing key returns noval as well.
    ''' NoValx is set whenever noval is returned.
    ''' </summary>
    Public Shared Function strregreadu(ByVal path As String, ByVal name As String, ByVal noval As String, ByRef NoValx As Boolean) As String '自己サイクル用
        Dim reg As Microsoft.Win32.RegistryKey
        reg = My.Computer.Registry.Users.OpenSubKey(path, False)

        If reg Is Nothing Then
            NoValx = True
            Return noval
        End If

        Dim retstr As String

        retstr = reg.GetValue(name)
        reg.Close()

        ' GetValue returns Nothing for a missing value, and the Nothing comparison also catches
        ' "". In both cases noval comes back.
        If retstr = Nothing Then
            NoValx = True
            Return noval
        End If

        Return retstr

    End Function
    ''' <summary>
    ''' Convenience form for callers that do not need the missing-value flag.
    ''' </summary>
    Public Shared Function strregreadu(ByVal path As String, ByVal name As String, Optional ByVal noval As String = Nothing) As String
        Dim NoValx As Boolean
        Return strregreadu(path, name, noval, NoValx)
    End Function
    ''' <summary>
    ''' Works exactly like strregreadu, but on HKEY_LOCAL_MACHINE. NoValx is only ever set to True,
    ''' so callers have to start it at False.
    ''' </summary>
    Public Shared Function strregreadmu(ByVal path As String, ByVal name As String, ByVal noval As String, ByRef NoValx As Boolean) As String '自己サイクル用
        Dim reg As Microsoft.Win32.RegistryKey
        reg = My.Computer.Registry.LocalMachine.OpenSubKey(path, False)

        If reg Is Nothing Then
            NoValx = True
            Return noval
        End If

        Dim retstr As String

        retstr = reg.GetValue(name)
        reg.Close()
        If retstr = Nothing Then
            NoValx = True
            Return noval
        End If

        Return retstr

    End Function
    ''' <summary>
    ''' Convenience form for callers that do not need the missing-value flag.
    ''' </summary>
    Public Shared Function strregreadmu(ByVal path As String, ByVal name As String, Optional ByVal noval As String = Nothing) As String
        Dim NoValx As Boolean
        Return strregreadmu(path, name, noval, NoValx)
    End Function
    ''' <summary>
    ''' Writes under HKEY_USERS. CreateSubKey opens the key writable and creates it if it is
    ''' missing; the ACL is widened before the value is set.
    ''' </summary>
    Public Shared Sub strregsetu(ByVal path As String, ByVal name As String, ByVal vl As String)
        Dim reg As Microsoft.Win32.RegistryKey
        reg = My.Computer.Registry.Users.CreateSubKey(path)
        checkACLReg(reg)
        reg.SetValue(name, vl)
        Dim retstr As String
        ' The value is read back after the write, but a mismatch has no effect here, unlike
        ' strregsetmu.
        retstr = reg.GetValue(name)
        If retstr <> vl Then
        End If

        reg.Close()

    End Sub


    ''' <summary>
    ''' Direct HKLM write. Before the new value goes in, values left in the UAC virtual store are
    ''' moved into the real key. That step must come first, or the move would overwrite the fresh
    ''' value with a stale copy.
    ''' </summary>
    Public Shared Sub strregsetmu(ByVal path As String, ByVal name As String, ByVal vl As String) 'hklm
        Dim reg As Microsoft.Win32.RegistryKey
        ' Creates the key if it is absent. It is then closed and reopened writable with
        ' OpenSubKey, and the helpers below work on the reopened handle.
        reg = My.Computer.Registry.LocalMachine.CreateSubKey(path)
        reg.Close()
        reg = My.Computer.Registry.LocalMachine.OpenSubKey(path, True)

        ' This can throw UnauthorizedAccessException, and it closes reg before doing so. The
        ' exception leaves this method and WriteRegistryString, and the value is not written.
        checkUACAndVirtualStoreReg(reg, path)
        checkACLReg(reg)

        reg.SetValue(name, vl)
        Dim retstr As String
        retstr = reg.GetValue(name)
        ' A read-back that differs from what was written shows an error box. The method still
        ' returns normally, without an exception.
        If retstr <> vl Then
            mb.sharedclass.msgboxex(ResourceStrings.GetText("Error"), "チェックサムエラー", ResourceStrings.GetText("Error"))
        End If

        reg.Close()

    End Sub
    ''' <summary>
    ''' CreateSubKey makes the key if it is missing, so only the value can be absent.
    ''' RegistryKey.DeleteValue with just a name throws ArgumentException when that value does not
    ''' exist.
    ''' </summary>
    Public Shared Sub strregdelu(ByVal path As String, ByVal name As String)
        Dim reg As Microsoft.Win32.RegistryKey

        reg = My.Computer.Registry.Users.CreateSubKey(path)
        checkACLReg(reg)
        reg.DeleteValue(name)

        reg.Close()
    End Sub


    ''' <summary>
    ''' HKLM version of strregdelu. It runs the same virtual-store move and ACL step as strregsetmu
    ''' before deleting, so the same exceptions can escape.
    ''' </summary>
    Public Shared Sub strregdelmu(ByVal path As String, ByVal name As String)
        Dim reg As Microsoft.Win32.RegistryKey

        reg = My.Computer.Registry.LocalMachine.CreateSubKey(path)
        reg.Close()

        reg = My.Computer.Registry.LocalMachine.OpenSubKey(path, True)
        checkUACAndVirtualStoreReg(reg, path)
        checkACLReg(reg)

        reg.DeleteValue(name)

        reg.Close()
    End Sub

    ''' <summary>
    ''' Looks under HKEY_CLASSES_ROOT\VirtualStore\MACHINE for a copy of the key. HKEY_CLASSES_ROOT
    ''' includes the per-user Software\Classes, where Windows registry virtualization keeps such
    ''' copies.
    ''' </summary>
    Private Shared Sub checkUACAndVirtualStoreReg(ByVal reg As Microsoft.Win32.RegistryKey, ByVal path As String)
        Const VirtualStoreMachine As String = "VirtualStore\MACHINE\"
        Dim virtualstore As Microsoft.Win32.RegistryKey
        Dim _32ptr As Boolean = False

        virtualstore = My.Computer.Registry.ClassesRoot.OpenSubKey(VirtualStoreMachine & path, True)

        ' And does not short-circuit in VB, so Check64bit runs even when the first lookup
        ' succeeded. Replace changes every "Software\" in the path, and it is case-sensitive.
        If virtualstore Is Nothing And wtool.Check64bit() = False Then
            _32ptr = True
            virtualstore = My.Computer.Registry.ClassesRoot.OpenSubKey(VirtualStoreMachine & path.Replace("Software\", "Software\Wow6432Node\"), True)
        End If

        If virtualstore IsNot Nothing Then
            If wtool.IsAdmin() Then
                'コピーして、仮想ストア側を削除
                Dim s As String
                ' The loop copies each value with its original kind, except the ACLSeted marker.
                ' It deletes every value from the virtual copy, the marker included, so the real
                ' key receives checkACLReg's own marker afterwards.
                For Each s In virtualstore.GetValueNames()
                    If s <> "ACLSeted" Then
                        reg.SetValue(s, virtualstore.GetValue(s), virtualstore.GetValueKind(s))
                    End If
                    virtualstore.DeleteValue(s)
                Next
                ' The virtual key is deleted only once no subkeys are left, under the same path
                ' form it was found by.
                If virtualstore.SubKeyCount = 0 Then
                    If _32ptr Then
                        My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(VirtualStoreMachine & path.Replace("Software\", "Software\Wow6432Node\"))
                    Else
                        My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(VirtualStoreMachine & path)
                    End If
                End If
                virtualstore.Close()
            Else
                ' Without administrator rights the values cannot be moved. Both handles are closed
                ' first, so the caller must not touch reg after this exception.
                virtualstore.Close()
                reg.Close()
                Throw New UnauthorizedAccessException("UACのバーチャルストアが有効です!")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Adds write access for two groups to the key once. The ACLSeted value marks keys that have
    ''' already been done, which is why the listing methods skip that name.
    ''' </summary>
    Private Shared Sub checkACLReg(ByVal reg As Microsoft.Win32.RegistryKey)

        Dim ACLSeted As Boolean = False

        ' The marker is stored from a Boolean and read back through CBool. A missing marker gives
        ' Nothing, which CBool turns into False.
        ACLSeted = CBool(reg.GetValue("ACLSeted"))

        ' OSPlatform is a string, so it is compared with the name of the Win32NT enum member
        ' rather than with the enum value.
        If ACLSeted = False AndAlso My.Computer.Info.OSPlatform = PlatformID.Win32NT.ToString() Then

            Dim reg_acl As System.Security.AccessControl.RegistrySecurity = reg.GetAccessControl()

            Dim ssd As String = reg_acl.GetSecurityDescriptorSddlForm(Security.AccessControl.AccessControlSections.Access)
            ' Each string adds one SDDL allow entry (A): key-write rights (KW), not propagated to
            ' subkeys (NP), for the groups coded BG and BU. Only the Access section is rewritten,
            ' so the owner and audit settings stay as they were.
            ssd += "(A;NP;KW;;;BG)"                                         'Administrators      
            ssd += "(A;NP;KW;;;BU)"                                         'Users              
            reg_acl.SetSecurityDescriptorSddlForm(ssd, Security.AccessControl.AccessControlSections.Access)

            Try
                ' The marker is set only after SetAccessControl succeeds. If it fails, the
                ' exception goes back to the caller and the next write tries again.
                reg.SetAccessControl(reg_acl)
                ACLSeted = True
                reg.SetValue("ACLSeted", ACLSeted)
            Catch ex As UnauthorizedAccessException
                Throw ex
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns the value names under HKEY_USERS, or Nothing when the key does not exist. An
    ''' existing key with no values gives an empty array.
    ''' </summary>
    Public Shared Function reglistu(ByVal path As String) As String()
        Dim reg As Microsoft.Win32.RegistryKey = My.Computer.Registry.Users.OpenSubKey(path, False)

        If reg Is Nothing Then
            Return Nothing
        Else
            Dim r As String() = reg.GetValueNames()
            reg.Close()
            Return r
        End If
    End Function
    ''' <summary>
    ''' Works like reglistu, but under HKEY_LOCAL_MACHINE.
    ''' </summary>
    Public Shared Function reglistmu(ByVal path As String) As String()
        Dim reg As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey(path, False)

        If reg Is Nothing Then
            Return Nothing
        Else
            Dim r As String() = reg.GetValueNames()
            reg.Close()
            Return r
        End If
    End Function
    ''' <summary>
    ''' Registers this product in the shared softList key. The value name is "corpcode,productkey"
    ''' and the value is the display name. With userD the entry always lands in HKLM.
    ''' </summary>
    Public Sub addProductName()
        If Me.m_DoNotAddSoftList = False Then

            WriteRegistryString(regpath + "\softList", Me.PrimaryCorpCode + "," + Me.PrimaryProductKey, Me.m_dsoftname1, True)
        End If

    End Sub

    ''' <summary>
    ''' Counts the entries in softList. One name is subtracted on the assumption that the ACLSeted
    ''' marker is among them: the marker plus two products gives 3 names and returns 2, a missing
    ''' key returns 0, and an empty key without a marker gives -1.
    ''' </summary>
    Public ReadOnly Property productNumber() As Integer
        Get
            Dim s() As String = ListRegistryValues(regpath + "\softList")
            If s Is Nothing Then
                Return 0
            End If
            Return s.Length - 1
        End Get
    End Property

    ''' <summary>
    ''' Joins the display names of all registered products with commas, skipping the marker. Nothing
    ''' is returned when there is at most one name, since a lone name is taken to be the marker.
    ''' </summary>
    Public Function getProductsName() As String
        Dim s() As String = ListRegistryValues(regpath + "\softList")
        If s Is Nothing Then
            Return Nothing
        End If
        If s.Length <= 1 Then
            Return Nothing
        End If
        Dim ret As String = ""
        For Each s2 As String In s
            If s2 <> "ACLSeted" Then
                ret += ReadRegistryString(regpath + "\softList", s2) + ","
            End If
        Next
        ' Example: the names {ACLSeted, "C1,K1", "C2,K2"} with values "Foo" and "Bar" build
        ' "Foo,Bar,", and the trailing comma is removed here. Display names that contain commas
        ' are not escaped.
        Return ret.Remove(ret.Length - 1)
    End Function
    ''' <summary>
    ''' Deletes every product entry but keeps the ACLSeted marker, so the key's ACL setup is not
    ''' repeated at the next write.
    ''' </summary>
    Public Sub removeProductNames()
        Dim s() As String = ListRegistryValues(regpath + "\softList")
        If s Is Nothing Then
            Exit Sub
        End If
        If s.Length = 0 Then
            Exit Sub
        End If

        ' Each delete goes through DeleteRegistryValue with userD False, so the route depends on
        ' _ehmhFlag.
        For Each s2 As String In s
            If s2 <> "ACLSeted" Then
                DeleteRegistryValue(regpath + "\softList", s2)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes only this product's entry. Any failure is ignored, including a missing value, which
    ''' makes DeleteValue throw.
    ''' </summary>
    Public Sub removeMyProductName()
        Try
            DeleteRegistryValue(regpath + "\softList", Me.PrimaryCorpCode + "," + Me.PrimaryProductKey)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "応援"
    ''' <summary>
    ''' Handler for unhandled exceptions: the expron dialog decides whether the application exits.
    ''' </summary>
    Public Sub Application_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs)
        Dim ex As New expron


        If ex.ShowException(e, Me, False, False) = exret.EX_CONTINUE Then
            ' Keeps the application running when the report dialog returns EX_CONTINUE.
            e.ExitApplication = False
        Else
            ' Any answer other than EX_CONTINUE ends the application and decrements expc.
            e.ExitApplication = True
            Me.expc -= 1
            If Me.expc = 0 Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the application should exit, meaning the dialog answered anything other
    ''' than EX_CONTINUE.
    ''' </summary>
    Public Function HandleUnhandledException(ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) As Boolean
        Dim ex As New expron

        If ex.ShowException(e, Me, False, False) = exret.EX_CONTINUE Then
            Return False
        Else
            Return True
        End If


    End Function
    ''' <summary>
    ''' Passes resok and resc on to the dialog and returns its raw answer, for callers that handle
    ''' more than the exit/continue choice.
    ''' </summary>
    Public Function HandleUnhandledException(ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs, ByVal resok As Boolean, ByVal resc As Boolean) As exret
        Dim ex As New expron

        Return ex.ShowException(e, Me, resok, resc)
    End Function
#End Region
    ''' <summary>
    ''' True between a successful TryLock and the next unlock in this instance.
    ''' </summary>
    Public ReadOnly Property Locked() As Boolean
        Get
            Return m_locked
        End Get
    End Property
    ''' <summary>
    ''' Takes the activation lock, with a named mutex plus the ActLock registry value marking it
    ''' across processes. A background caller can take it without blocking a later foreground
    ''' request: while a background lock is held, a call returns its own background flag, so
    ''' foreground callers are refused and background callers get True.
    ''' </summary>
    Public Function TryLock(Optional ByVal norevcheck As Boolean = False, Optional ByVal background As Boolean = False) As Boolean
        If m_locked Then
            If backgroundLock Then
                Return background
            End If
            Return True
        End If

        Dim mutexBool As Boolean = False
        ' The Wow6432Node part is dropped so that 32-bit and 64-bit processes share one name, and
        ' backslashes become commas because a mutex name reserves the backslash for namespace
        ' prefixes. For example, "Software\Wow6432Node\A\B" becomes "SySys:Software,A,B".
        Dim mutexName As String = "SySys:" + regpath.Replace("Wow6432Node\", "").Replace("\", ",")
        Try
            ' Passing True asks for initial ownership, and mutexBool reports whether this call
            ' created the mutex. Ownership is granted only when it did, so this process owns the
            ' mutex only when mutexBool is True.
            mutex = New Mutex(True, mutexName, mutexBool)
        Catch ex As AbandonedMutexException
            mutex = New Mutex(True, mutexName, mutexBool)
        End Try

        ' Under Mono a named mutex exists only in its own process. Off Windows, an exclusive lock on a
        ' file named after it, held until unlock and freed when its process ends, tells whether
        ' another process holds the lock: if so, this mutex is given up again and the call refused.
        If mutexBool AndAlso Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            Dim dir As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            IO.Directory.CreateDirectory(dir)
            lockFile = New IO.FileStream(IO.Path.Combine(dir, mutexName + ".lock"), IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            Try
                lockFile.Lock(0, 1)
            Catch ex As IO.IOException
                lockFile.Close()
                lockFile = Nothing
                mutex.ReleaseMutex()
                mutex.Close()
                mutex = Nothing
                Return False
            End Try
        End If

        ' When the mutex already existed, the lock is refused only if ActLock reads "1". If
        ' ActLock is "0", this process still takes the lock, even though it did not get ownership
        ' of the mutex.
        If mutexBool = False And ReadRegistryString(regpath, "ActLock", "0") = "1" Then Return False

        ' The stored data revision is checked only after the lock decision, so LicCheck runs under
        ' the lock. Callers that already hold other state can skip it with norevcheck.
        If norevcheck = False Then
            'バージョンチェック
            RevCheck()
        End If

        ' ActLock is set before m_locked, so other processes see the registry marker once this
        ' call returns True.
        WriteRegistryString(regpath, "ActLock", "1")
        m_locked = True
        backgroundLock = background
        Return True

    End Function
    ''' <summary>
    ''' Releases the lock if it is held and always returns True. Closing the FileStream removes the
    ''' byte-range lock taken in TryLock.
    ''' </summary>
    Public Function unlock() As Boolean
        If m_locked = False Then
            Return True
        End If
        WriteRegistryString(regpath, "ActLock", "0")
        If lockFile IsNot Nothing Then
            lockFile.Close()
            lockFile = Nothing
        End If

        If mutex IsNot Nothing Then
            ' ReleaseMutex throws when this thread does not own the mutex, which happens when
            ' TryLock opened an existing one or when a different thread calls. The empty Catch
            ' absorbs this, so the rest of the cleanup still runs.
            Try
                mutex.ReleaseMutex()
                mutex.Close()
            Catch

            End Try
            mutex = Nothing
        End If

        m_locked = False
        Return True
    End Function
    ''' <summary>
    ''' Takes a non-background lock with the revision check and warns the user when it is refused.
    ''' All interactive activation paths in this class take the lock through this method.
    ''' </summary>
    Public Function lockgui() As Boolean
        If Me.TryLock() = False Then
            mb.sharedclass.msgboxex(ResourceStrings.GetText("Locking_Title"), ResourceStrings.GetText("Locking_Body"), "", MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' A missing ActDatRev reads as "0", so any ActRev other than "0" triggers LicCheck on a
    ''' machine that has no stored revision.
    ''' </summary>
    Public Sub RevCheck()
        If ReadRegistryString(regpath, "ActDatRev", "0") <> ActRev Then

            Me.LicCheck(False, True)
        End If
    End Sub

End Class
