Public Partial Class TextViewerForm
	Inherits Form
	
	Public Sub New
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent
		
		' Must follow InitializeComponent, which sets Font to Nothing.
		Font = SystemFonts.MessageBoxFont
	End Sub
	
	''' <summary>
	''' The button's Cancel DialogResult closes the dialog.
	''' </summary>
	Public Sub Button1Click(sender As Object, e As EventArgs)
	End Sub
	
	
	Public Sub Label1Click(sender As Object, e As EventArgs)
	End Sub
End Class
