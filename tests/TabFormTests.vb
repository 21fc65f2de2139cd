Imports Example

' The property tab as the example host shows it, in a real window under Xvfb.
Public Class TabFormTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets a fresh Host and kernel, and
    ''' Dispose closes that test's window.
    ''' </summary>
    Private ReadOnly m_host As New Host({})
    Private m_window As System.Windows.Forms.Form

    ''' <summary>
    ''' DoEvents runs the window's pending messages before any control is checked.
    ''' </summary>
    Private Sub Show()
        m_window = m_host.CreateWindow()
        m_window.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Find searches the whole control tree by Name, and Single throws on zero or several matches,
    ''' so each name looked up must be unique in the window.
    ''' </summary>
    Private Function Find(ByVal name As String) As Control
        Return m_window.Controls.Find(name, True).Single()
    End Function

    ''' <summary>
    ''' OnKeyUp is protected, so it is invoked through reflection. It raises the control's KeyUp
    ''' handlers as if the key were released there, without needing focus.
    ''' </summary>
    Private Sub Key(ByVal name As String, ByVal keyCode As Keys)
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(name), {New KeyEventArgs(keyCode)})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_window.Dispose()
    End Sub

    <Theory>
    <InlineData(1, "mailto:a@site.example", "LabelEmail", "a@site.example")>
    <InlineData(2, "http://site.example/post", "LabelURL", "http://site.example/post")>
    <InlineData(3, "javascript:go()", "LabelJavascript", "go()")>
    <InlineData(1, "a@site.example", "LabelEmail", "a@site.example")>
    Public Sub TheTabShowsTheActionWithoutItsPrefix(ByVal type As Integer, ByVal action As String, ByVal label As String, ByVal shown As String)
        m_host.Form.m_actionType = type
        m_host.Form.m_Action = action
        Show()
        Assert.True(Find("Panel2").Visible)
        Assert.False(Find("panDALSATIX").Visible)
        Assert.Equal({label}, {"LabelEmail", "LabelURL", "LabelJavascript"}.Where(Function(n) Find(n).Visible))
        Assert.Equal(shown, Find("TextAction").Text)
        Assert.Empty(m_host.Kernel.UndoEntries)
    End Sub

    <Fact>
    Public Sub TheTabShowsTheFormServiceSettings()
        m_host.Form.m_to = "to@site.example"
        m_host.Form.m_urlback = "back.html"
        Show()
        Assert.True(CType(Find("RadioDALSATIX"), RadioButton).Checked)
        Assert.True(Find("panDALSATIX").Visible)
        Assert.False(Find("Panel2").Visible)
        Assert.Equal("to@site.example", Find("txtTo").Text)
        Assert.Equal("back.html", Find("txtUrl").Text)
        Assert.Equal("", Find("txtSerialRegistered").Text)
    End Sub

    <Fact>
    Public Sub ARadioChangePushesUndoAndSetsTheType()
        Show()
        ' Setting Checked raises the radio's change handler, which sets type 3 and pushes one undo
        ' entry for the form's wrapper. Enter then stores the typed text with the javascript:
        ' prefix and pushes a second entry.
        CType(Find("RadioJavascript"), RadioButton).Checked = True
        Assert.Equal(3, m_host.Form.m_actionType)
        Assert.Equal({m_host.FormWrapper}, m_host.Kernel.UndoEntries)
        Assert.True(Find("Panel2").Visible)
        Assert.Equal("The action is empty.", Find("TextError").Text)
        Find("TextAction").Text = "go()"
        Key("TextAction", Keys.Enter)
        Assert.Equal("javascript:go()", m_host.Form.m_Action)
        Assert.Equal(2, m_host.Kernel.UndoEntries.Count)
        Assert.Equal("", Find("TextError").Text)
    End Sub

    <Fact>
    Public Sub EscapeAfterATypeChangeShowsTheWholeActionAndAClearedBoxIsAnEmptyAction()
        ' An action with no prefix under type 2 is used here. After switching to e-mail, Escape
        ' restores the whole stored action into the box. A cleared box committed with Enter stores
        ' an empty action and shows the empty-action error.
        m_host.Form.m_actionType = 2
        m_host.Form.m_Action = "a@site.example"
        Show()
        CType(Find("RadioEMail"), RadioButton).Checked = True
        Key("TextAction", Keys.Escape)
        Assert.Equal("a@site.example", Find("TextAction").Text)
        Find("TextAction").Text = ""
        Key("TextAction", Keys.Enter)
        Assert.Equal("", m_host.Form.m_Action)
        Assert.Equal("The action is empty.", Find("TextError").Text)
    End Sub

    <Fact>
    Public Sub EnterCommitsEscapeRestoresAndTheButtonClearsTheReturnPage()
        m_host.Form.m_urlback = "back.html"
        Show()
        ' Enter commits and pushes one undo entry; a second Enter with the same text pushes none.
        ' The errors are joined with vbCrLf after each line, so the split ends with an empty
        ' string. Escape puts back the stored empty subject without committing, and butDelLink
        ' clears the return page, pushing the second entry.
        Find("txtTo").Text = "to@site.example"
        Key("txtTo", Keys.Enter)
        Assert.Equal("to@site.example", m_host.Form.m_to)
        Assert.Single(m_host.Kernel.UndoEntries)
        Assert.Equal({"The subject is empty.", "The registered serial number is empty.", "The registered e-mail address is empty.", ""},
                     Find("TextError").Text.Split({vbCrLf}, StringSplitOptions.None))
        Key("txtTo", Keys.Enter)
        Assert.Single(m_host.Kernel.UndoEntries)
        Find("txtSubject").Text = "typed"
        Key("txtSubject", Keys.Escape)
        Assert.Equal("", Find("txtSubject").Text)
        Assert.Equal("", m_host.Form.m_subject)
        CType(Find("butDelLink"), Button).PerformClick()
        Assert.Equal("", m_host.Form.m_urlback)
        Assert.Equal("", Find("txtUrl").Text)
        Assert.Equal(2, m_host.Kernel.UndoEntries.Count)
    End Sub
End Class
