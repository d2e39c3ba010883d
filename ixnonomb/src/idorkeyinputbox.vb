Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design

<DefaultEvent("IdChanged")> _
Partial Public Class idorkeyinputbox
    ''' <summary>
    ''' Single character placed at every index in SeparatedPoints; the TextChanged pass inserts it
    ''' there and strips it from anywhere else.
    ''' </summary>
    Private m_separatedChar As String = "-"
    ''' <summary>
    ''' Indexes in the finished text, not in the raw key, and kept ascending so each insertion lands
    ''' in place; the defaults give XXXXX-XXXXX-XXXXX-XXXXX-XXXXX, which is 25 key characters plus 4
    ''' separators, or 29 characters.
    ''' </summary>
    Private m_separatedPoints As Integer() = {5, 11, 17, 23}
    Private deleteKeyDown As Boolean = False
    ''' <summary>
    ''' Checked case-sensitively, character by character; the default leaves out I, O and Z, which
    ''' the replacement table turns into digits instead of rejecting.
    ''' </summary>
    Dim m_allowchars As String = "1234567890QWERTYUPASDFGHJKLXCVBNM"
    Private m_IsShowBallon As Boolean = False
    ''' <summary>
    ''' Text as it was before the current keystroke, taken in PreviewKeyDown and again after each
    ''' finished TextChanged pass; the caret logic compares the new text against it.
    ''' </summary>
    Private oldtxt As String = ""
    ''' <summary>
    ''' Set before each early Return from TextChanged, so the pass that follows a programmatic Text
    ''' change skips the separator-hopping caret logic.
    ''' </summary>
    Private chkflg As Boolean = False
    Private bkspflg As Boolean = False
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Dim res As New textres
        TTip.Tag = res.gettext(langtext.isnotallowed)
        TTip.ToolTipTitle = res.gettext(langtext.charnotallow)
        m_replaseTable = New Dictionary(Of Char, Char)
        m_replaseTable.Add("O"c, "0"c)
        m_replaseTable.Add("I"c, "1"c)
        m_replaseTable.Add("Z"c, "2"c)
    End Sub
    <Localizable(True), _
    Category("Format"), _
    Browsable(True), _
    DefaultValue("-")> _
    Public Property SeparatedChar() As String
        Get
            Return (m_separatedChar)
        End Get
        Set(ByVal value As String)
            ' A separator must be exactly one character because TextChanged compares it against
            ' one-character substrings.
            If value.Length <> 1 Then Throw New ArgumentException("このプロパティーは1文字のみ指定できます。" + _
                                                                  "指定した文字数は" + value.Length.ToString + _
                                                                  "文字です。")
            m_separatedChar = value
        End Set
    End Property
    <Localizable(True), _
    Category("Format"), _
    Browsable(True)> _
    Public Property SeparatedPoints As Integer()
        Get
            Return (m_separatedPoints)
        End Get
        Set(ByVal value As Integer())
            m_separatedPoints = value
        End Set
    End Property
    <Localizable(True), _
    Category("Format"), _
    Browsable(True), _
    DefaultValue("1234567890QWERTYUPASDFGHJKLXCVBNM")> _
    Public Property AllowChars As String
        Get
            Return (m_allowchars)
        End Get
        Set(ByVal value As String)
            m_allowchars = value
        End Set
    End Property
    <Category("Behavior"), _
       DefaultValue(False)> _
    Public Property IsShowBallon As Boolean
        Get
            Return (m_IsShowBallon)
        End Get
        Set(ByVal value As Boolean)
            m_IsShowBallon = value
        End Set
    End Property
    ''' <summary>
    ''' Normalises the text one step per pass: it replaces mapped characters, removes one disallowed
    ''' character or inserts one missing separator, then returns, and the change that this causes
    ''' leads to the next pass; only once nothing is left to fix does it raise IdChanged and store
    ''' oldtxt.
    ''' </summary>
    Public Sub IdkeytextboxTextChanged(sender As Object, e As EventArgs)
        Dim sst As Integer
        sst = idkeytextbox.SelectionStart
        Dim oldOffset As Integer = 0
        If idkeytextbox.Text.Length > oldtxt.Length Then
            ' When the text grew, the character just typed sits one position left of the caret, so
            ' the old text is read at caret minus one.
            oldOffset = -1
        End If
        If sst = idkeytextbox.Text.Length Then
            ' A caret at the end becomes 99, past any index in the default points, so no separator
            ' jump happens and later Select calls just put the caret at the end.
            sst = 99
        ElseIf bkspflg = False And chkflg = False And haifun = False Then
            If sst <= oldtxt.Length Then
                If idkeytextbox.SelectionStart > 0 Then
                    ' If the typed character replaced the spot where a separator stood, the caret
                    ' moves one further, past that separator.
                    If oldtxt.Substring(idkeytextbox.SelectionStart + oldOffset, 1) = m_separatedChar Then
                        sst += 1
                        idkeytextbox.SelectionStart += 1
                    End If
                End If
            End If
        End If

        TTip.Hide(idkeytextbox)
        Dim replaced As Boolean = False
        ' Each mapped key is replaced throughout the text; a change returns at once, and the pass
        ' that follows does the remaining checks on the rewritten text.
        For Each pair As KeyValuePair(Of Char, Char) In m_replaseTable
            If idkeytextbox.Text.IndexOf(pair.Key.ToString) <> -1 Then
                idkeytextbox.Text = idkeytextbox.Text.Replace(pair.Key.ToString, pair.Value.ToString)
                replaced = True
            End If
        Next
        If replaced Then
            idkeytextbox.Select(sst, 0)
            chkflg = True
            Return
        End If
        Dim indx As Integer = Array.IndexOf(m_separatedPoints, sst)
        ' A caret resting on a separator index moves past it unless Back or Delete is held, e.g. a
        ' caret at 5 with default points becomes 6.
        If Array.IndexOf(m_separatedPoints, sst) >= 0 And deleteKeyDown = False Then
            sst += 1
        End If
        Dim t As String = ""
        For i As Integer = 0 To idkeytextbox.Text.Length - 1
            ' Separator positions are skipped here; they are checked afterwards in the insertion
            ' loop.
            If Array.IndexOf(m_separatedPoints, i) >= 0 Then Continue For
            ' Only the first disallowed character is removed in a pass; any others are handled in
            ' the passes that follow.
            If m_allowchars.IndexOf(CChar(idkeytextbox.Text.Substring(i, 1)), 0) = -1 Then
                t = idkeytextbox.Text.Substring(i, 1)
                idkeytextbox.Text = idkeytextbox.Text.Remove(i, 1)
                idkeytextbox.Select(sst, 0)
                ' A misplaced separator that the user did not type, such as one shifted by an
                ' edit, is removed silently, with no beep or balloon.
                If t = m_separatedChar And haifun = False Then
                    GoTo skip
                End If

                System.Media.SystemSounds.Beep.Play()
                If m_IsShowBallon Then
                    TTip.Hide(tooltip)
                    Cursor.Show()
                    ' At the end of non-empty text, the balloon is placed after the last character
                    ' by measuring ttp with that character once and then twice; the width
                    ' difference is one character's width.
                    If idkeytextbox.SelectionStart = idkeytextbox.Text.Length And _
                        idkeytextbox.SelectionStart <> 0 Then
                        ttp.Text = idkeytextbox.Text.Substring(idkeytextbox.Text.Length - 1, 1)
                        Dim arehabafu As Integer = ttp.Size.Width
                        ttp.Text += idkeytextbox.Text.Substring(idkeytextbox.Text.Length - 1, 1)
                        tooltip.Location = New Point(idkeytextbox.GetPositionFromCharIndex(idkeytextbox.SelectionStart - 1).X _
                                                     + (ttp.Size.Width - arehabafu), 0)
                    Else
                        tooltip.Location = idkeytextbox.GetPositionFromCharIndex(idkeytextbox.SelectionStart)
                    End If
                    ttp.Text = t
                    tooltip.Size = New Size(ttp.Size.Width, tooltip.Size.Height)
                    TTip.Active = False
                    TTip.Show(TTip.Tag, tooltip)
                    TTip.Active = True
                    If showcherinfo Then
                        TTip.Show("'" + t + "'" & TTip.Tag, tooltip)

                    Else
                        TTip.Show(TTip.Tag, tooltip)

                    End If
                End If
skip:
                chkflg = True
                Return
            End If
        Next
        ' Separators go in one at a time in ascending order; e.g. after "ABCDEF" is typed, index 5
        ' holds F, so "-" is inserted there to give "ABCDE-F".
        Try
            For Each indx In m_separatedPoints
                If idkeytextbox.Text.Substring(indx, 1) <> m_separatedChar Then
                    idkeytextbox.Text = idkeytextbox.Text.Insert(indx, m_separatedChar)
                    idkeytextbox.Select(sst, 0)
                    chkflg = True
                    Return
                End If
            Next
        Catch ex As ArgumentException
            Dim del As Boolean = False
            If idkeytextbox.Text.Length = 0 Then
                del = True
            End If
            idkeytextbox.Select(sst, 0)
            idkeytextbox.Update()
            idkeytextbox.Select(sst, 0)
            RaiseEvent IdChanged(Me, New IdChangedEventArgs(False, idkeytextbox.Text.Length, del))
            chkflg = False
            oldtxt = idkeytextbox.Text
            bkspflg = False
            Return
        End Try
        idkeytextbox.Select(sst, 0)
        idkeytextbox.Update()
        idkeytextbox.Select(sst, 0)
        ' The entry counts as complete only when the length reaches MaxLength, so MaxLength has to
        ' match the layout of the separator points, e.g. 29 for the defaults.
        If idkeytextbox.Text.Length = idkeytextbox.MaxLength Then
            RaiseEvent IdChanged(Me, New IdChangedEventArgs(True, idkeytextbox.Text.Length, False))
        Else
            Dim del As Boolean = False
            If idkeytextbox.Text.Length = 0 Then
                del = True
            End If
            RaiseEvent IdChanged(Me, New IdChangedEventArgs(False, idkeytextbox.Text.Length, del))
        End If
        ' These resets run only on a pass that changed nothing, so the flags last across every
        ' pass one keystroke causes.
        oldtxt = idkeytextbox.Text
        bkspflg = False
        chkflg = False
    End Sub
    ''' <summary>
    ''' The arguments carry whether the text is complete, the current length, and whether the text
    ''' is empty.
    ''' </summary>
    Public Event IdChanged As EventHandler(Of IdChangedEventArgs)
    <Category("Appearance"), _
       DefaultValue(""), _
       Browsable(True), _
       Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), _
       Localizable(True)> _
    Public Property infoText As String
        Set(ByVal value As String)
            infolabel.Text = value
            infolabel.Update()
        End Set
        Get
            Return infolabel.Text
        End Get
    End Property
    <Category("Behavior"), _
       DefaultValue(29)> _
    Public Property MaxLength As Integer
        Set(ByVal value As Integer)
            ' Passes straight through to the inner box, and the completeness test in TextChanged
            ' compares against this value.
            idkeytextbox.MaxLength = value
        End Set
        Get
            Return idkeytextbox.MaxLength
        End Get
    End Property
    <Category("Appearance")> _
    Public Property IconImg As Drawing.Image
        Set(ByVal value As Drawing.Image)
            picbox.Image = value
            picbox.Update()
        End Set
        Get
            Return picbox.Image
        End Get
    End Property
    <Category("Appearance"), _
       DefaultValue(""), _
       Browsable(True), _
       Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), _
       Localizable(True)> _
    Public Overrides Property Text As String
        Set(ByVal value As String)
            idkeytextbox.Text = value
        End Set
        Get
            Return idkeytextbox.Text
        End Get
    End Property
    <Category("Appearance"), _
       DefaultValue(""), _
       Browsable(True), _
       Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), _
       Localizable(True)> _
    Public Property CueBanner As String
        Set(ByVal value As String)
            idkeytextbox.CueBanner = value
        End Set
        Get
            Return idkeytextbox.CueBanner
        End Get
    End Property
    <Category("Behavior")> _
    Public Property CharacterCasing As CharacterCasing
        Set(ByVal value As CharacterCasing)
            idkeytextbox.CharacterCasing = value
        End Set
        Get
            Return idkeytextbox.CharacterCasing
        End Get
    End Property

    ''' <summary>
    ''' deleteKeyDown marks Back or Delete, and bkspflg marks Back only. Both steer the caret
    ''' handling in TextChanged.
    ''' </summary>
    Public Sub IdkeytextboxKeyDown(sender As Object, e As KeyEventArgs)
        ' bkspflg is cleared on every key, so it only covers the change caused by the current
        ' keystroke.
        bkspflg = False
        If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            deleteKeyDown = True
            ' A deletion is never treated as a typed separator, so the stray separators it moves
            ' out of place get removed silently.
            haifun = False
            If e.KeyCode = Keys.Back Then
                bkspflg = True
            End If
        Else
            deleteKeyDown = False
        End If


    End Sub
    Public Sub IdkeytextboxKeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            ' Only KeyUp clears deleteKeyDown, so KeyPress filtering and the caret jump stay off
            ' while Back or Delete is held.
            deleteKeyDown = False
        End If
    End Sub

    Private m_showinfo As Boolean = True
    <Category("Appearance"), _
        DefaultValue(True)> _
    Public Property ShowInfo As Boolean
        Get
            Return m_showinfo
        End Get
        Set(ByVal value As Boolean)
            m_showinfo = value
            ' Height is locked to the lowest point of infolabel plus 3 when the info text is
            ' shown, or to the text box height when it is not; width may range up to 65535.
            If value Then
                MyBase.MinimumSize = New Size(MinimumSize.Width, _
                                       infolabel.Size.Height + infolabel.Location.Y + infolabel.Margin.Bottom + 3)
                MyBase.MaximumSize = New Size(65535, _
                                       infolabel.Size.Height + infolabel.Location.Y + infolabel.Margin.Bottom + 3)
            Else
                MyBase.MinimumSize = New Size(MinimumSize.Width, _
                                      idkeytextbox.Size.Height)
                MyBase.MaximumSize = New Size(65535, _
                                       idkeytextbox.Size.Height)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps a typed or pasted character to its replacement; KeyPress and TextChanged read it, and
    ''' ReplaseTable4 exposes it to the designer.
    ''' </summary>
    Private m_replaseTable As Dictionary(Of Char, Char)
    <Category("Format"), _
  Browsable(True), _
Localizable(True)> _
    Public Property ReplaseTable4 As String()
        Get
            ' An empty table yields an empty array, since the upper bound is -1; each pair becomes
            ' a two-character string such as "O0".
            Dim lst(m_replaseTable.Count - 1) As String
            Dim cnt As Integer = 0
            For Each pair As KeyValuePair(Of Char, Char) In m_replaseTable
                lst(cnt) = pair.Key
                lst(cnt) &= pair.Value
                cnt += 1
            Next
            Return lst
        End Get
        Set(value As String())
            ' Entries shorter than two characters are skipped and extra characters are ignored; a
            ' repeated key makes Add throw after the table was partly rebuilt.
            m_replaseTable.Clear()
            For i As Integer = 0 To value.Length - 1
                If value(i).Length >= 2 Then
                    m_replaseTable.Add(value(i)(0), _
                                       value(i)(1))
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Set in KeyPress when the typed key is the separator, so TextChanged treats the resulting
    ''' extra separator as a user error rather than a stray one.
    ''' </summary>
    Dim haifun As Boolean = False

    Public Sub IdkeytextboxPreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        TTip.Hide(tooltip)
        ' Snapshot taken before the key changes the text, and later read by TextChanged to find
        ' what was overwritten.
        oldtxt = idkeytextbox.Text
        chkflg = False
    End Sub
    Public Sub IdkeytextboxKeyPress(sender As Object, e As KeyPressEventArgs)
        Dim KeyChar As Char = e.KeyChar
        ' Casing is applied first so the checks below see the same character the box will store.
        Select Case idkeytextbox.CharacterCasing
            Case CharacterCasing.Lower
                KeyChar = Char.ToLower(KeyChar)
            Case CharacterCasing.Upper
                KeyChar = Char.ToUpper(KeyChar)
        End Select
        If KeyChar.ToString = m_separatedChar Then
            haifun = True
        Else
            haifun = False
        End If
        TTip.Hide(tooltip)
        If Char.IsControl(KeyChar) Then
            TTip.Hide(tooltip)
        Else
            For Each pair As KeyValuePair(Of Char, Char) In m_replaseTable
                If KeyChar = pair.Key Then
                    ' Only the local copy is replaced; e.KeyChar still enters the box, and
                    ' TextChanged then rewrites it in the text.
                    KeyChar = pair.Value
                    Exit For
                End If
            Next
            ' Nothing is blocked while Back or Delete is down (deleteKeyDown).
            If m_allowchars.Insert(0, m_separatedChar).IndexOf(KeyChar) = -1 And deleteKeyDown = False Then
                ' Handled suppresses the character, so no TextChanged pass follows for a rejected
                ' key.
                e.Handled = True
                System.Media.SystemSounds.Beep.Play()
                If m_IsShowBallon Then
                    TTip.Hide(tooltip)
                    Cursor.Show()
                    If idkeytextbox.SelectionStart = idkeytextbox.Text.Length And _
                        idkeytextbox.SelectionStart <> 0 Then
                        ttp.Text = idkeytextbox.Text.Substring(idkeytextbox.Text.Length - 1, 1)
                        Dim arehabafu As Integer = ttp.Size.Width
                        ttp.Text += idkeytextbox.Text.Substring(idkeytextbox.Text.Length - 1, 1)
                        tooltip.Location = New Point(idkeytextbox.GetPositionFromCharIndex(idkeytextbox.SelectionStart - 1).X _
                                                     + (ttp.Size.Width - arehabafu), 0)
                    Else
                        tooltip.Location = idkeytextbox.GetPositionFromCharIndex(idkeytextbox.SelectionStart)
                    End If
                    ttp.Text = KeyChar.ToString
                    tooltip.Size = New Size(ttp.Size.Width, tooltip.Size.Height)
                    TTip.Active = False
                    TTip.Show(TTip.Tag, tooltip)
                    TTip.Active = True
                    ' showcherinfo is True and never changes in this class, so the message always
                    ' quotes the rejected character.
                    If showcherinfo Then
                        TTip.Show("'" + KeyChar.ToString + "'" & TTip.Tag, tooltip)
                    Else
                        TTip.Show(TTip.Tag, tooltip)
                    End If
                End If
            End If
        End If
    End Sub
    Private showcherinfo As Boolean = True

    Public Sub IdorkeyinputboxLoad(sender As Object, e As EventArgs)
        TTip.Active = False
        For i As Integer = 0 To 25
            TTip.Show(TTip.Tag, tooltip)
        Next
        TTip.Active = True
        ' The inner text box starts out the same size as the control.
        idkeytextbox.Size = Me.Size
    End Sub
    Public Sub IdorkeyinputboxLeave(sender As Object, e As EventArgs)
        TTip.Hide(tooltip)
    End Sub
    ''' <summary>
    ''' The setter ignores any value, so the height bounds set through MyBase in ShowInfo and
    ''' ScaleControl cannot be overwritten from outside.
    ''' </summary>
    <Browsable(False), Category("Layout")> _
    Public Overrides Property MaximumSize As Size
        Get
            Return MyBase.MaximumSize
        End Get
        Set(ByVal value As Size)
        End Set
    End Property
    <Browsable(False), Category("Layout")> _
    Public Overrides Property MinimumSize As Size
        Get
            Return MyBase.MinimumSize
        End Get
        Set(ByVal value As Size)
        End Set
    End Property
    ''' <summary>
    ''' Fixed height bounds are worked out as in ShowInfo, but multiplied by factor.Height; the base
    ''' scaling then runs, and the height is reset from the new minimum.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        If m_showinfo Then
            MyBase.MinimumSize = New Size(MinimumSize.Width, _
                                      CInt((infolabel.Size.Height + infolabel.Location.Y + infolabel.Margin.Bottom + 3) * factor.Height))
            MyBase.MaximumSize = New Size(65535, _
                                   CInt((infolabel.Size.Height + infolabel.Location.Y + infolabel.Margin.Bottom + 3) * factor.Height))
        Else
            MyBase.MinimumSize = New Size(MinimumSize.Width, _
                                  CInt(idkeytextbox.Size.Height * factor.Height))
            MyBase.MaximumSize = New Size(65535, _
                                  CInt(idkeytextbox.Size.Height * factor.Height))
        End If
        MyBase.ScaleControl(factor, specified)
        Size = New Size(Size.Width, CInt(MyBase.MinimumSize.Height * factor.Height))
    End Sub
    Public Sub IdorkeyinputboxSizeChanged(sender As Object, e As EventArgs)
        ' Stretches infolabel from its left edge to the right edge less the right margin, e.g.
        ' width 300, margin 3 and X 40 give 257.
        infolabel.Width = Size.Width - Margin.Right - infolabel.Location.X
    End Sub
End Class
