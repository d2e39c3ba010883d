' An about window that fills its labels and title from the application's assembly info, switches
' to the system message-box font, and starts with its group box and text box hidden. The
' constructor records the group box height before hiding it, and ShowTextBox later grows or
' shrinks the form by that height. Clicks on the second button and on the link label are passed on
' to the host as Clicked_Button and Clicked_ELUA. On load, AddionalAppName is appended to the
' product label, so it must be set before the form loads to show up.
Public Partial Class verinfo
    Private m_AddionalAppName As String = ""
    Public Property AddionalAppName As String
        Get
            Return m_AddionalAppName
        End Get
        Set(value As String)
            m_AddionalAppName = value
        End Set
    End Property
    Public Sub New()
        InitializeComponent()
        label1.Text = My.Application.Info.ProductName
        ' The designer text of label2 serves as a format string, with the version as {0} and the
        ' company as {1}.
        label2.Text = String.Format(label2.Text, My.Application.Info.Version.ToString(), My.Application.Info.CompanyName)
        label3.Text = My.Application.Info.Description
        label4.Text = My.Application.Info.Copyright
        ' The designer caption is a format string that takes the product name as {0}.
        text = String.Format(text, My.Application.Info.ProductName)
        'Отрегулируем шрифт
        Me.Font = SystemFonts.MessageBoxFont
        ' Designer sizes are treated as relative to 9 points, so a 12-point label becomes 14
        ' points when the message font is 10.5.
        label1.Font = New Font(SystemFonts.MessageBoxFont.FontFamily, Me.Font.Size * (label1.Font.Size / 9.0F), label1.Font.Unit)
        label2.Font = New Font(SystemFonts.MessageBoxFont.FontFamily, Me.Font.Size * (label2.Font.Size / 9.0F), label2.Font.Unit)
        'И пофиксим дизайнер.
        L_gpsize = groupBox1.Size.Height
        groupBox1.Scale(New SizeF(1.0F, 1.0F))
        textBox1.Text = ""
        textBox1.Select(0, 0)
        ' Must run after L_gpsize is taken. m_ShowTextBox starts True to match the visible group
        ' box, so this call shrinks the form by the group box height.
        ShowTextBox = False
    End Sub
#Region "ShortUse"
    Public Property tbInfo As String
        Get
            Return textBox1.Text
        End Get
        Set(value As String)
            textBox1.Text = value
        End Set
    End Property
    Public Property tbName As String
        Get
            Return groupBox1.Text
        End Get
        Set(value As String)
            groupBox1.Text = value
        End Set
    End Property
    Public Property AddionalInfo As String
        Get
            Return label3.Text
        End Get
        Set(value As String)
            label3.Text = value
        End Set
    End Property
    Public Property ShowELUA As Boolean
        Get
            Return linkLabel1.Visible
        End Get
        Set(value As Boolean)
            linkLabel1.Visible = value
        End Set
    End Property
    Private L_gpsize As Integer = 0
    Private m_ShowTextBox As Boolean = True
    ''' <summary>Отобразить или скрыть окошко с текстбоксом.</summary>
    Public Property ShowTextBox As Boolean
        Get
            Return m_ShowTextBox
        End Get
        Set(value As Boolean)
            ' Xor makes the form resize only when visibility really flips, so setting the same
            ' value twice doesn't change the height twice; with a height of 300 and L_gpsize of
            ' 120, hiding gives 180 and showing gives 300 again.
            If m_ShowTextBox Xor value Then
                If value Then
                    groupBox1.Visible = True
                    Me.Height = Me.Height + L_gpsize
                Else
                    Me.Height = Me.Height - L_gpsize
                    groupBox1.Visible = False
                End If
                ' Sets the group box back to the recorded height after the form height changes.
                groupBox1.Height = L_gpsize
            End If
            groupBox1.Visible = value
            m_ShowTextBox = value
        End Set
    End Property
    Public Property ShowButton As Boolean
        Get
            Return buttonex2.Visible
        End Get
        Set(value As Boolean)
            buttonex2.Visible = value
        End Set
    End Property
    ''' <summary>Отобразить или скрыть щит UAC на кнопке</summary>
    Public Property UACButton As Boolean
        Get
            Return buttonex2.ShiledShow
        End Get
        Set(value As Boolean)
            buttonex2.ShiledShow = value
        End Set
    End Property
    Public Property ButtonText As String
        Get
            Return buttonex2.Text
        End Get
        Set(value As String)
            buttonex2.Text = value
        End Set
    End Property
#End Region
    Public Sub Buttonex1Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Raised with the original sender and event args of the button or link click.
    ''' </summary>
    Public Event Clicked_Button As EventHandler
    Public Event Clicked_ELUA As EventHandler
    Public Sub Buttonex2Click(sender As Object, e As EventArgs)
        RaiseEvent Clicked_Button(sender, e)
    End Sub
    Public Sub LinkLabel1LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        RaiseEvent Clicked_ELUA(sender, e)
    End Sub
    Public Sub VerinfoLoad(sender As Object, e As EventArgs)
        ' Replaces the product name set in the constructor; if AddionalAppName is empty, a
        ' trailing space remains.
        label1.Text = My.Application.Info.ProductName & " " & m_AddionalAppName
        ' Puts the caret at the start so no text is shown as selected.
        textBox1.Select(0, 0)
    End Sub

End Class
