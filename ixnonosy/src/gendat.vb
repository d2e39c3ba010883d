Imports System.Windows.Forms
Imports ixnono
Friend Partial Class gendat
Dim hd As new TextViewerForm
dim sidx as string
dim cor as string
dim pro as string
dim usereg as regwid = new regwid
Sub New()
      ' do not move/delete/rename the following lines, necessary for the IDE to work
      InitializeComponent
      ' add your constructor code below this line - Do not edit any lines above !
  End Sub
Sub TableLayoutPanel1Paint(sender As Object, e As PaintEventArgs)
End Sub		
Sub Button2Click(sender As Object, e As EventArgs)
	ketufb.FileName=ketuf.Text
	ketufb.ShowDialog()
	ketuf.Text=ketufb.FileName	
End Sub		
Sub Button3Click(sender As Object, e As EventArgs)
	hozonb.FileName=hozon.Text
	hozonb.ShowDialog()
	hozon.Text=hozonb.FileName
End Sub		
Sub Button4Click(sender As Object, e As EventArgs)
End Sub
	
      Sub GendatLoad(sender As Object, e As EventArgs)
End Sub
	
      Sub Kosuu5ValueChanged(sender As Object, e As EventArgs)
End Sub
Sub setup(sid As String, cro As String, prox As String, ids As String(),cot As String(),sidxx as string)
End Sub
Sub SinClick(sender As Object, e As EventArgs)
End Sub
	
Sub CheckBox1CheckedChanged(sender As Object, e As EventArgs)
	usereg._newIdFormat = cB3.Checked
End Sub
End Class
