' Lets the user pick a license edition to buy and passes that choice to the Registration object's
' showpayurl. On load, the edition name arrays held by Registration are grown to cover their
' code-key arrays. The secondary-product choice is shown only when a secondary serial id is set.
' editonload fills editonB with only the editions whose allow flag is true, recording each entry's
' allow index in evalkeyindex, and fills EditonB2 with every name for the upgrade option.
' Button1Click turns the selected entry back into an edition number through evalkeyindex.
Public Partial Class BuyLic

        ''' <summary>
        ''' Must be assigned before the form loads, since BuyLicLoad reads its arrays without a null
        ''' check.
        ''' </summary>
        Friend Registration As regwid
        ''' <summary>
        ''' Maps each position in editonB to the zero-based index of its flag in the allow array,
        ''' and is rebuilt by every editonload call.
        ''' </summary>
        Private evalkeyindex() As Integer
	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
		
                Font = SystemFonts.MessageBoxFont
		
	End Sub
	
        Public Sub GidCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            If gid.Checked Then editonload(Registration.EditonName1, Registration.m_allowbuy1)
        End Sub
        Public Sub SndidCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            If sndid.Checked Then
                If Not Registration.EditonName2_s Is Nothing Then
                    If Not Registration.SecondaryCodeKeys Is Nothing Then
                        ' Grows the secondary names so that index SecondaryCodeKeys.Length exists,
                        ' because editonload reads name(i + 1) for allow index i.
                        If Registration.EditonName2_s.Length - 1 < Registration.SecondaryCodeKeys.Length Then
                            ReDim Preserve Registration.EditonName2_s(Registration.SecondaryCodeKeys.Length)
                            For jjk As Integer = Registration.EditonName2_s.Length To Registration.SecondaryCodeKeys.Length
                                Registration.EditonName2_s(jjk) = ""
                            Next
                        End If
                    End If

                    editonload(Registration.EditonName2_s, Registration.m_allowbuy2)
                Else
                    editonload(Registration.EditonName2, Registration.m_allowbuy2)
                End If
            End If
        End Sub

        Public Sub CheckBox1CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            UpgP.Enabled = checkBox1.Checked
        End Sub
	
        Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            If checkBox1.Checked Then
                ' The edition number sent is the allow index plus one, which matches the number
                ' shown in brackets in editonB. With upgrade on, the two text boxes and the
                ' EditonB2 index are passed as well.
                Registration.showpayurl((evalkeyindex(editonB.SelectedIndex) + 1), textBox1.Text, EditonB2.SelectedIndex, textBox2.Text, sndid.Checked)
            Else
                Registration.showpayurl((evalkeyindex(editonB.SelectedIndex) + 1), "", "", "", sndid.Checked)
            End If

        End Sub
	
        Public Sub Button5Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End Sub
        Public Sub BuyLicLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim iuo, ik, kj As Integer
            If Registration.EditonName1 Is Nothing Then
                ReDim Registration.EditonName1(Registration.PrimaryCodeKeys.Length)
                For iuo = 0 To Registration.PrimaryCodeKeys.Length
                    Registration.EditonName1(iuo) = ""
                Next
            End If
            ' The array needs one more slot than there are primary code keys, since editonload
            ' reads one past each allow index.
            If Registration.EditonName1.Length - 1 < Registration.PrimaryCodeKeys.Length Then
                ReDim Preserve Registration.EditonName1(Registration.PrimaryCodeKeys.Length)

                For jjk As Integer = Registration.EditonName1.Length To Registration.PrimaryCodeKeys.Length
                    Registration.EditonName1(jjk) = ""
                Next
            End If
            If Registration.SecondarySerialId <> "" Then
                If Registration.EditonName2 Is Nothing And Not Registration.SecondaryCodeKeys Is Nothing Then
                    ReDim Preserve Registration.EditonName2(Registration.SecondaryCodeKeys.Length)
                    For ik = 0 To Registration.SecondaryCodeKeys.Length
                        Registration.EditonName2(ik) = ""
                    Next
                End If
                If Not Registration.SecondaryCodeKeys Is Nothing Then
                    If Registration.EditonName2.Length - 1 < Registration.SecondaryCodeKeys.Length Then
                        ReDim Preserve Registration.EditonName2(Registration.SecondaryCodeKeys.Length)
                        For kj = Registration.EditonName2.Length To Registration.SecondaryCodeKeys.Length
                            Registration.EditonName2(kj) = ""
                        Next
                    End If
                End If
                sndorG.Visible = True
            Else
                sndorG.Visible = False
                ' Checking gid raises GidCheckedChanged, which loads the primary editions if the
                ' box was not already checked, and the call below loads them either way.
                gid.Checked = True

            End If
            editonload(Registration.EditonName1, Registration.m_allowbuy1)


        End Sub
	
	Public Sub editonload(name() As String, allow() As Boolean)
		Dim editionName As String
            editonB.Items.Clear()
            ReDim evalkeyindex(0)

            Dim shu, shu1 As Integer, itemText As String = ""
            shu = 0
            shu1 = 0
            ' If allow or name is Nothing, a NullReferenceException is thrown and caught here,
            ' which leaves editonB with only the items added so far.
            Try
                ' For example, allow {False, True, True} with names {"", "A", "B", "C"} gives the
                ' items "B(2)" and "C(3)" and evalkeyindex {1, 2}.
                For Each part As Boolean In allow
                    If part Then
                        ReDim Preserve evalkeyindex(shu1)
                        evalkeyindex(shu1) = shu

                        shu1 = shu1 + 1

                        itemText = name(shu + 1) & "(" & shu + 1 & ")"
                        editonB.Items.Add(itemText)
                    End If
                    shu = shu + 1
                Next
            Catch ex2 As NullReferenceException

            End Try
            ' When nothing can be bought, the NoBuy caption is shown as a placeholder and button1
            ' is disabled, so evalkeyindex(0) is never used for it.
            If editonB.Items.Count = 0 Then
                button1.Enabled = False
                editonB.Items.Add(NoBuy.Text)

                editonB.SelectedIndex = 0

            Else
                button1.Enabled = True

                editonB.SelectedIndex = 0
            End If
            EditonB2.Items.Clear()
            shu = 0
            ' EditonB2 lists every name, including slot 0, labelled with its zero-based index, and
            ' its SelectedIndex is what Button1Click sends for an upgrade.
            For Each editionName In name
                itemText = editionName & "(" & shu & ")"
                EditonB2.Items.Add(itemText)
                shu = shu + 1
            Next
            If EditonB2.Items.Count = 0 Then
                button1.Enabled = False

                EditonB2.Enabled = False
            Else
                EditonB2.SelectedIndex = 0
            End If
	End Sub
End Class
