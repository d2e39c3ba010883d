''' <summary>
''' Dialog to choose something
''' </summary>
Public Class selectform2
	''' <summary>
	''' Holds the number of the last clicked choice button, 1 to 3; go returns it when the dialog
	''' does not end with Cancel, and it keeps its initial 0 if no button was clicked.
	''' </summary>
	Private oldleft As Integer=0
    Private rg As Integer = 0
	''' <summary>
	''' These three flags keep the visibility last set through btn1Visible to btn3Visible, so that
	''' sizechange can read the requested value while the form is not yet shown.
	''' </summary>
	Private b1v As Boolean = True
	Private b2v As Boolean = True
	Private b3v As Boolean = True
	''' <summary>
	''' True while go is running, so that SelectformFormClosed leaves the size restore to go and
	''' atoshimatu does not run twice.
	''' </summary>
	Private gom As Boolean = False
	''' <summary>
	''' The Removed flags record which heights sizechange took off, so atoshimatu adds back exactly
	''' those and then clears them for the next showing.
	''' </summary>
	Private panelRemoved, btn3Removed, btn2Removed, btn1Removed, hideCancel As Boolean
	Private oldw As Integer
	Private oldh As Integer
	Private changed As Boolean=False
	
    ''' <summary>
    ''' Window class styles are read when the handle is created, so hideCancel must be set through
    ''' showcancel before that happens for the close box to be disabled.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
		Get
			Dim Params As CreateParams = MyBase.CreateParams
			' The panel1 check guards the case where the handle is created before
			' InitializeComponent has made the panel.
			If (Not panel1 Is Nothing) AndAlso (hideCancel) Then
				Params.ClassStyle = Params.ClassStyle Or 512 'CS_NOCLOSE
			End If
			Return Params
		End Get
    End Property
	
	Public Sub New()
		MyBase.New()
		' Captures the size before the designer layout is applied; sizechange overwrites these
		' before they are used to restore.
		oldw=Me.Size.Width
		oldh=Me.Size.Height
		Me.InitializeComponent()
		oldleft = Me.buttonwithNote1.Left
        Dim w As Integer = Me.Size.Width
        Dim h As Integer = Me.Size.Height
        'フォントの設定とスケール
        Me.Font = SystemFonts.MessageBoxFont
        Me.label1.Font = New Font(Me.Font.FontFamily, 22)
        Dim g As Graphics = Me.panel1.CreateGraphics()
        ' Scales the whole layout from a 96 DPI base, so at 144 DPI every size and position is
        ' multiplied by 1.5.
        Me.Scale(New SizeF(g.DpiX / 96, g.DpiY / 96))
        g.Dispose()
        '画面中央に移動
        Me.SetDesktopLocation(CInt(Me.Location.X - (Me.Size.Width - w) / 2), CInt(Me.Location.Y - (Me.Size.Height - h) / 2))
	End Sub
	
	Public Sub ButtonwithNote1Load(sender As Object, e As EventArgs)
		
	End Sub

    Public Sub ButtonwithNote2Load(sender As Object, e As EventArgs)

    End Sub

    Public Sub ButtonwithNote3Load(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Only the chosen number is recorded here; what closes the dialog is not set in this handler.
    ''' </summary>
    Public Sub ButtonwithNote1Click(sender As Object, e As EventArgs)
        rg = 1
    End Sub

    Public Sub ButtonwithNote2Click(sender As Object, e As EventArgs)
        rg = 2
    End Sub

    Public Sub ButtonwithNote3Click(sender As Object, e As EventArgs)
        rg = 3
    End Sub
	Public Property showcancel() As Boolean
		Get
			Return panel1.Visible
		End Get
		Set(ByVal value As Boolean)
			' hideCancel is the inverse of this value and drives both the height cut in sizechange
			' and the disabled close box in CreateParams.
			panel1.Visible = value
			hideCancel=Not value
		End Set
	End Property
	Public Property cancelText() As String
		Get
			Return button11.Text
		End Get
		Set(ByVal value As String)
			button11.Text = value
		End Set
	End Property
	Public Property btn1Visible() As Boolean
        Get
            Return buttonwithNote1.Visible
		End Get
        Set(ByVal value As Boolean)
            ' Reading Visible back returns False while the form itself is hidden, which is why b1v
            ' also stores the requested value.
            buttonwithNote1.Visible = value
			b1v = value
		End Set
    End Property
    Public Property btn2Visible() As Boolean
        Get
            Return buttonwithNote2.Visible
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote2.Visible = value
			b2v = value
		End Set
    End Property
    Public Property btn3Visible() As Boolean
        Get
            Return buttonwithNote3.Visible
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote3.Visible = value
			b3v = value
		End Set
    End Property
    Public Property btn1Enabled() As Boolean
        Get
            Return Me.buttonwithNote1.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.buttonwithNote1.Enabled = value
        End Set
    End Property
    Public Property btn2Enabled() As Boolean
        Get
            Return Me.buttonwithNote2.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.buttonwithNote2.Enabled = value
        End Set
    End Property
    Public Property btn3Enabled() As Boolean
        Get
            Return Me.buttonwithNote3.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.buttonwithNote3.Enabled = value
        End Set
    End Property
	Public Property btn1ShiledShow() As Boolean
        Get
            Return Me.buttonwithNote1.ShiledShow
        End Get
        Set(ByVal value As Boolean)
            Me.buttonwithNote1.ShiledShow = value
        End Set
    End Property
    Public Property btn2ShiledShow() As Boolean
        Get
            Return Me.buttonwithNote2.ShiledShow
        End Get
        Set(ByVal value As Boolean)
            Me.buttonwithNote2.ShiledShow = value
        End Set
    End Property
    Public Property btn3ShiledShow() As Boolean
        Get
            Return Me.buttonwithNote3.ShiledShow
        End Get
        Set(ByVal value As Boolean)
            Me.buttonwithNote3.ShiledShow = value
        End Set
    End Property
	Public Property btn1Text() As String
        Get
            Return Me.buttonwithNote1.Text
        End Get
        Set(ByVal value As String)
            Me.buttonwithNote1.Text = value
        End Set
    End Property
    Public Property btn2Text() As String
        Get
            Return Me.buttonwithNote2.Text
        End Get
        Set(ByVal value As String)
            Me.buttonwithNote2.Text = value
        End Set
    End Property
    Public Property btn3Text() As String
        Get
            Return Me.buttonwithNote3.Text
        End Get
        Set(ByVal value As String)
            Me.buttonwithNote3.Text = value
        End Set
    End Property
	Public Property btn1Note() As String
        Get
            Return Me.buttonwithNote1.Note
        End Get
        Set(ByVal value As String)
            Me.buttonwithNote1.Note = value
        End Set
    End Property
    Public Property btn2Note() As String
        Get
            Return Me.buttonwithNote2.Note
        End Get
        Set(ByVal value As String)
            Me.buttonwithNote2.Note = value
        End Set
    End Property
    Public Property btn3Note() As String
        Get
            Return Me.buttonwithNote3.Note
        End Get
        Set(ByVal value As String)
            Me.buttonwithNote3.Note = value
        End Set
    End Property
	Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
	Public Property BodyTitle() As String
        Get
            Return Me.label1.Text
        End Get
        Set(ByVal value As String)
            Me.label1.Text = value
        End Set
    End Property
	Public Property Body() As String
        Get
            Return Me.label4.Text
        End Get
        Set(ByVal value As String)
            Me.label4.Text = value
        End Set
    End Property
	
    ''' <summary>
    ''' Shows the dialog modally and returns -1 on Cancel, otherwise the button number in rg;
    ''' atoshimatu runs on both paths before returning.
    ''' </summary>
    Public Function go() As Integer
		gom=True
		If Me.ShowDialog() = DialogResult.Cancel Then
			atoshimatu()
            Return -1
        End If
		atoshimatu()
		Return rg
    End Function
	''' <summary>
	''' Undoes the shrink from sizechange in reverse order, then sets the size recorded there, so
	''' the next showing starts from the full layout.
	''' </summary>
	Private Sub atoshimatu()
		gom=False
			If panelRemoved = True Then
				Me.Height += panel1.Height
				panelRemoved = False
			End If
			If btn3Removed = True Then
				btn3Removed = False
				Me.Height += Me.buttonwithNote3.Height + Me.buttonwithNote3.Margin.Bottom
			End If
			If btn2Removed = True Then
				btn2Removed = False
				Me.Height += Me.buttonwithNote2.Height + Me.buttonwithNote2.Margin.Bottom
			End If
			If btn1Removed = True Then
				btn1Removed = False
				Me.Height += Me.buttonwithNote1.Height + Me.buttonwithNote1.Margin.Bottom
			End If
			' This final assignment restores the recorded width and height whatever the height
			' additions above produced.
			Me.Size=New Size(oldw, oldh)
	End Sub
    Public Function go(ByVal owner As System.Windows.Forms.IWin32Window) As Integer
		gom=True
		If Me.ShowDialog(owner) = DialogResult.Cancel Then
			atoshimatu()
            Return -1
        End If
		atoshimatu()
		Return rg
    End Function
	''' <summary>
	''' Shrinks the form height to drop the hidden cancel panel and hidden buttons, after recording
	''' the full size for atoshimatu.
	''' </summary>
	Public Sub sizechange()
		changed=True
		oldw=Me.Size.Width
		oldh=Me.Size.Height
		If hideCancel=True Then
			Me.Height -= panel1.Height
			panelRemoved = True
		End If
		' Buttons are removed only from the bottom up: button 2 counts only when button 3 is
		' hidden, and button 1 only when both are hidden. With 3 and 1 hidden but 2 shown, only
		' button 3's height and bottom margin are taken off.
		If b3v = False Then
			Me.Height -= Me.buttonwithNote3.Height + Me.buttonwithNote3.Margin.Bottom
			btn3Removed = True
			If b2v = False Then
				Me.Height -= Me.buttonwithNote2.Height + Me.buttonwithNote2.Margin.Bottom
				btn2Removed = True
				If b1v = False Then
					btn1Removed = True
					Me.Height -= Me.buttonwithNote1.Height + Me.buttonwithNote1.Margin.Bottom
				End If
			End If
		End If
		' Recentres on the shrink, so a height reduced by 80 moves the form down by 40.
		Me.SetDesktopLocation(CInt(Me.Location.X - (Me.Size.Width - oldw) / 2), CInt(Me.Location.Y - (Me.Size.Height - oldh) / 2))
	End Sub
	Public Sub SelectformShown(sender As Object, e As EventArgs)
		Me.Visible = True
        ' Stretches each button to the preferred form width less its left offset twice, giving
        ' equal margins on both sides.
        Me.buttonwithNote1.Width = Me.PreferredSize.Width - Me.buttonwithNote1.Left*2
        Me.buttonwithNote2.Width = Me.PreferredSize.Width - Me.buttonwithNote2.Left*2
        Me.buttonwithNote3.Width = Me.PreferredSize.Width - Me.buttonwithNote3.Left*2
        ' Focus starts on the first button so arrow keys and Enter work from the top choice.
        Me.buttonwithNote1.Focus()
    End Sub
	Public Sub SelectformLoad(sender As Object, e As EventArgs)
		' Runs sizechange on Load, so visibility and cancel settings must be made before go or
		' ShowDialog is called.
		sizechange()
	End Sub
	Public Sub SelectformFormClosed(sender As Object, e As FormClosedEventArgs)
		' Restores the size when the form was closed without going through go, since go otherwise
		' does this itself.
		If gom = False Then
			atoshimatu()
		End If
	End Sub
	Public Sub SelectformKeyUp(sender As Object, e As KeyEventArgs)
		Select Case e.KeyCode
			' Up and Left move focus to the previous control and Down and Right to the next, the
			' same as Shift+Tab and Tab.
			Case Keys.Up, Keys.Left
				Me.ProcessTabKey(False)
        		e.Handled = True
			Case Keys.Down, Keys.Right
				Me.ProcessTabKey(True)
        		e.Handled = True
        End Select
	End Sub
	
	Public Sub SelectformKeyPress(sender As Object, e As KeyPressEventArgs)

    End Sub
	Public Sub SelectformPreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)

	End Sub
	Public Sub SelectformKeyDown(sender As Object, e As KeyEventArgs)
		
	End Sub
End Class
