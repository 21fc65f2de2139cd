Imports Example

Public Class PublishTests
    ''' <summary>
    ''' Host.Publish writes the .html and .js files beside the temp path through ChangeExtension.
    ''' Its Using block has closed both by the time they are read here, and the script text comes
    ''' back through js.
    ''' </summary>
    Private Shared Function Publish(ByVal host As Host, ByRef js As String) As String
        Dim path As String = IO.Path.GetTempFileName()
        host.Publish(path)
        js = IO.File.ReadAllText(IO.Path.ChangeExtension(path, ".js"))
        Return IO.File.ReadAllText(IO.Path.ChangeExtension(path, ".html"))
    End Function

    <Fact>
    Public Sub PublishWritesTheFormItsOwnPublishedFieldsAndTheScript()
        Dim host As New Host({"Name", "Other", "Hidden", "Email"})
        CType(host.Kernel.Objects(2), LMFField.OBJFField).m_OwnerForm = "Form2"
        CType(host.Kernel.Objects(3), LMFField.OBJFField).m_objectwrp.PublishOnInternet = False
        host.Form.m_to = "to@site.example"
        host.Form.m_subject = "Bob's <form>"
        Dim js As String = Nothing
        Dim html As String = Publish(host, js)
        ' With the action type left as the Host built it, the form posts to the form-service
        ' address, and both form events go through FireEvent.
        Assert.StartsWith("<form method=post id='Form1' name='Form1' action='http://www.formservice.example/services/form2email2.asp' onsubmit=FireEvent('Form1','_OnSubmit') onreset=FireEvent('Form1','_OnReset')>", html)
        Assert.Contains("<input type='text' id='Name' name='Name'>", html)
        Assert.Contains("<input type='text' id='Email' name='Email'>", html)
        Assert.DoesNotContain("Other", html)
        Assert.DoesNotContain("Hidden", html)
        Assert.Contains("<input type='hidden' name='lmsubject' value='Bob&#39;s &lt;form&gt;'>", html)
        ' WriteString ends each line with WriteLine, so the first field's bind call follows the
        ' closing form tag after Environment.NewLine.
        Assert.Contains("</form>" + Environment.NewLine + "FormFieldBind('Form1','Name');", html)
        Assert.Contains("FormFieldBind('Form1','Email');", html)
        ' v3 is the To address: each character turns into four hex digits, twice over.
        Assert.Matches("^var Form1v3=""[0-9a-f]{" & 16 * "to@site.example".Length & "}""$", js.Split({Environment.NewLine}, StringSplitOptions.None)(2))
        Assert.Contains("var Form1v1=""""", js)
        Assert.Contains("var Form1v4=""""", js)
        Assert.EndsWith("FormBindSubmitReset('Form1');" + Environment.NewLine, js)
    End Sub

    ''' <summary>
    ''' A mailto action adds a text/plain enctype in place of the name attribute. An apostrophe in a
    ''' javascript action is escaped as &amp;#39; inside the single-quoted attribute.
    ''' </summary>
    <Theory>
    <InlineData(1, "mailto:a@site.example", "enctype='text/plain' action='mailto:a@site.example'")>
    <InlineData(2, "http://site.example/post", "name='Form1' action='http://site.example/post'")>
    <InlineData(3, "javascript:go()", "name='Form1' action='javascript:go()'")>
    <InlineData(3, "javascript:go('a')", "name='Form1' action='javascript:go(&#39;a&#39;)'")>
    Public Sub PublishWritesTheFormTagOfTheActionType(ByVal type As Integer, ByVal action As String, ByVal tag As String)
        Dim host As New Host({"Name"})
        host.Form.m_actionType = type
        host.Form.m_Action = action
        Dim js As String = Nothing
        Dim html As String = Publish(host, js)
        Assert.Contains(tag + " onsubmit=", html)
        Assert.Contains("<input type='text' id='Name' name='Name'>", html)
        ' None of these three action types writes the hidden inputs that the form-service case
        ' adds.
        Assert.DoesNotContain("type='hidden'", html)
    End Sub
End Class
