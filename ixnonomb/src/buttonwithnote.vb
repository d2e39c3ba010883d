' Wraps two alternative buttons behind one control: buttonex1 in panel1, and button2 with label2
' in panel3. The Text, Note and DialogResult setters write to both sides, while the getters read
' button2 and label2, so the values match whichever panel is showing. label2 is stretched again
' and again from its left edge to the control's right edge: in the constructor, in the Note and
' Usenote setters and in several layout overrides. Buttonex1Click raises this control's own Click,
' with this control as the sender.
Imports System.ComponentModel

''' <summary>
''' Shows a native command-link button on Windows version 6 and later, and a plain button with a
''' label on older versions and on other platforms. Both inner buttons feed the same Click event.
''' </summary>
<DefaultEvent("Click")> _
Public Class ButtonwithNote
    Inherits UserControl

    Sub New()
        InitializeComponent()
        ' The label width is the control width minus the label's X; a 300-pixel control with
        ' label2 at X 40 gives a 260-pixel label, and the height is unchanged.
        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)

        ' panel1 holds the command-link button, and panel3 holds the fallback button and label.
        ' Exactly one of them is visible.
        If Environment.OSVersion.Version.Major >= 6 And Environment.OSVersion.Platform = PlatformID.Win32NT Then
            panel3.Visible = False
            panel1.Visible = True
        Else
            panel3.Visible = True
            panel1.Visible = False
        End If
        ' Rebuilds the window after the panel choice, so the new handle is made with the chosen
        ' panel visible.
        Call Me.RecreateHandle()

    End Sub

    Public Event Click As EventHandler
    Public Sub Buttonex1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The inner sender and arguments are dropped, so handlers always see this control and
        ' EventArgs.Empty.
        RaiseEvent Click(Me, EventArgs.Empty)
    End Sub

    <Category("Appearance"), Browsable(True), Localizable(True), Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> _
    Public Property Note() As String
        Get
            Return Me.label2.Text
        End Get
        Set(ByVal value As String)
            label2.Text = value
            ' buttonex1 keeps the note even while its panel is hidden, so switching panels keeps
            ' the same text.
            buttonex1.Note = value
            Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
        End Set
    End Property


    <Category("Appearance"), Browsable(True), Localizable(True), Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> _
    Public Overrides Property Text() As String
        Get
            Return Me.button2.Text
        End Get
        Set(ByVal value As String)
            Me.button2.Text = value
            buttonex1.Text = value
        End Set
    End Property

    <Category("Appearance"), Browsable(True), Localizable(True), Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> _
    Public Property Text2() As String
        Get
            ' Reads and writes the same targets as Text.
            Return Me.button2.Text
        End Get
        Set(ByVal value As String)
            Me.button2.Text = value
            buttonex1.Text = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(0)> Public Shadows Property DialogResult() As DialogResult
        Get
            Return button2.DialogResult
        End Get
        Set(ByVal value As System.Windows.Forms.DialogResult)
            button2.DialogResult = value
            ' Both buttons carry the value, so clicking either one on a form gives the form this
            ' result.
            buttonex1.DialogResult = value
        End Set
    End Property

    <Category("Appearance"), DefaultValue(True)> _
    Public Property Usenote() As Boolean
        Get
            ' Reports which panel is shown rather than a stored flag.
            Return panel1.Visible
        End Get
        Set(ByVal value As Boolean)
            ' The refusal applies only in the designer on a major version below 6; at run time the
            ' value is ignored and the operating system picks the panel, as in the constructor.
            If Environment.OSVersion.Version.Major < 6 And value = True And DesignMode Then
                Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
                Throw New NotSupportedException("お使いのOSではこの種類のボタンをサポートしません。")
            Else

                If Not Me.DesignMode Then
                    If Environment.OSVersion.Version.Major >= 6 And Environment.OSVersion.Platform = PlatformID.Win32NT Then
                        Me.panel3.Visible = False
                        Me.panel1.Visible = True
                    Else
                        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
                        Me.panel3.Visible = True
                        Me.panel1.Visible = False
                    End If
                    Call Me.RecreateHandle()
                Else
                    ' In the designer the value picks the panel directly, so either layout can be
                    ' previewed.
                    Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
                    Me.panel3.Visible = Not value
                    Me.panel1.Visible = value
                    Call Me.RecreateHandle()
                End If
            End If
        End Set
    End Property

    <Category("Appearance"), DefaultValue(False)> _
    Public Property ShiledShow() As Boolean
        Get
            Return buttonex1.ShiledShow
        End Get
        Set(ByVal value As Boolean)
            ' Only the command-link button takes the shield; button2 has no such setting.
            buttonex1.ShiledShow = value
        End Set
    End Property

    <EditorBrowsable()> _
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        ' The label is refitted before the base raises SizeChanged, so handlers see the final
        ' label width.
        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
        MyBase.OnSizeChanged(e)
    End Sub

    <EditorBrowsable()> _
    Protected Overrides Sub OnCreateControl()
        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
        MyBase.OnCreateControl()
    End Sub

    <EditorBrowsable()> _
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
        MyBase.OnLoad(e)
    End Sub

    <EditorBrowsable()> _
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
        MyBase.OnTextChanged(e)
    End Sub

    <EditorBrowsable()> _
    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
        MyBase.OnFontChanged(e)
    End Sub

    <EditorBrowsable()> _
    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        ' Font changes inherited from the parent get the same refit as direct font changes.
        Me.label2.Size = New Size(Me.Size.Width - Me.label2.Location.X, Me.label2.Size.Height)
        MyBase.OnParentFontChanged(e)
    End Sub
End Class
