Imports Example
Imports LMHypKernelWrp9

' Windows Forms under Mono wants one thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormTests
    <Fact>
    Public Sub CreateRegistersEventsActionsImagesAndPropertyClass()
        ' Each Fact builds its own Host with no fields, so Kernel.Objects holds only the form.
        ' Host's constructor calls GetDefaultWH on the wrapper's w and h before Init, and Init is
        ' the only step that can fill the wrapper's event and action lists.
        Dim host As New Host({})
        Dim names() As String = Nothing, descriptions() As String = Nothing
        host.FormWrapper.GetEventsName(names)
        host.FormWrapper.GetEventsDescription(descriptions)
        ' CLMObject starts with empty event arrays, so these two names are all that Init
        ' registered.
        Assert.Equal({"OnSubmit", "OnReset"}, names)
        Assert.Equal("When the form is submitted", descriptions(0))
        host.FormWrapper.GetActionsName(names)
        host.FormWrapper.GetActionsDescription(descriptions)
        Assert.Equal({"FSubmit();", "FReset();"}, names)
        Assert.Equal("Reset the form", descriptions(1))
        ' 48 comes from the form's GetDefaultWH, which the Host constructor wrote into
        ' FormWrapper.w.
        Assert.Equal(48, host.FormWrapper.w)
        Assert.NotNull(host.Form.m_bmpDraw)
        Assert.IsType(Of ObteTia.FormPropertyClass)(host.Form.GetPropertyClass())
    End Sub

    <Fact>
    Public Sub InitAddsEventsAfterTheObjectsOwn()
        Dim wrapper As New CLMObject(New CLMKernel, "Form2")
        wrapper.SetEventsNameDescription({"OnClick"}, {"click"})
        Dim form As New ObteTia.OBJForm
        form.Init(wrapper)
        Dim names() As String = Nothing
        wrapper.GetEventsName(names)
        Assert.Equal({"OnClick", "OnSubmit", "OnReset"}, names)
    End Sub

    <Fact>
    Public Sub DrawPaintsGreyBoxWithImageCentredAndThumbnailScaled()
        Dim host As New Host({})
        Using bmp As New Bitmap(60, 60), graf As Graphics = Graphics.FromImage(bmp)
            ' The form is drawn at 0,0 with size 48 on a 60 by 60 bitmap. Pixel 2,2 near the edge
            ' must be the grey box and 24,24 the white image at its centre. 50,50 lies outside the
            ' 48 box, so it keeps the new bitmap's zero alpha.
            host.Form.Draw(graf, 0, 0, 48, 48)
            Assert.Equal(Color.LightGray.ToArgb(), bmp.GetPixel(2, 2).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(24, 24).ToArgb())
            Assert.Equal(0, bmp.GetPixel(50, 50).A)
            ' Clearing first keeps the earlier 48 box from showing through; the 10 by 10 thumbnail
            ' must cover 5,5 and leave 11,11 untouched.
            graf.Clear(Color.Transparent)
            host.Form.DrawThumbnail(graf, 10, 10)
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(5, 5).ToArgb())
            Assert.Equal(0, bmp.GetPixel(11, 11).A)
        End Using
    End Sub

    <Fact>
    Public Sub SaveThenLoadKeepsTheEightSettings()
        Dim path As String = IO.Path.GetTempFileName()
        Dim host As New Host({})
        With host.Form
            .m_actionType = 0 : .m_to = "to@site.example" : .m_subject = "Hello" : .m_SerialSecurity = "S1"
        End With
        host.SavePage(path)
        ' The first line is Host.SavePage's version; Form.Save writes the next eight. Settings
        ' left empty come out as NULL, and the untouched m_from comes out as its default address.
        Assert.Equal({Host.HostVersion, "NULL", "0", "to@site.example", "DATAFORM@formmail.example", "Hello", "NULL", "S1", "NULL"}, IO.File.ReadAllLines(path))
        ' A second save with type 3 and the remaining settings filled covers values the first save
        ' left as NULL before the round trip through LoadPage.
        host.Form.m_actionType = 3 : host.Form.m_Action = "javascript:go()" : host.Form.m_urlback = "back.html" : host.Form.m_EmailSecurity = "me@site.example"
        host.SavePage(path)
        Dim loaded As New Host({})
        loaded.LoadPage(path)
        AssertSameSettings(host.Form, loaded.Form)
    End Sub

    Private Shared Sub AssertSameSettings(ByVal expected As ObteTia.OBJForm, ByVal actual As ObteTia.OBJForm)
        ' GetField with no binding flags finds only public fields, so each of these eight names
        ' must stay a public field of OBJForm.
        For Each field As String In {"m_Action", "m_actionType", "m_to", "m_from", "m_subject", "m_urlback", "m_SerialSecurity", "m_EmailSecurity"}
            Assert.Equal(GetType(ObteTia.OBJForm).GetField(field).GetValue(expected), GetType(ObteTia.OBJForm).GetField(field).GetValue(actual))
        Next
    End Sub

    ' Before 7.0.0.5 a page holds only the action, and the type comes from its prefix.
    <Theory>
    <InlineData("mailto:a@site.example", 1)>
    <InlineData("javascript:go()", 3)>
    <InlineData("http://site.example/post", 2)>
    Public Sub LoadOfAnOldPageTakesTheTypeFromTheAction(ByVal action As String, ByVal type As Integer)
        Dim form As ObteTia.OBJForm = LoadLines("7.0.0.4", action, "0", "to", "from", "subject", "url", "serial", "email")
        Assert.Equal(action, form.m_Action)
        Assert.Equal(type, form.m_actionType)
        Assert.Equal("", form.m_to)
        Assert.Equal("", form.m_SerialSecurity)
    End Sub

    <Theory>
    <InlineData("7.0.0.6", False)>
    <InlineData("7.0.0.7", True)>
    <InlineData("8.0.0.0", False)>
    <InlineData("8.0.0.21", False)>
    <InlineData("8.0.0.22", True)>
    <InlineData("10.0.0.1", True)>
    Public Sub LoadReadsTheSecuritySettingsOnlyInTheirVersions(ByVal version As String, ByVal security As Boolean)
        Dim form As ObteTia.OBJForm = LoadLines(version, "NULL", "2", "to", "NULL", "subject", "url", "serial", "NULL")
        Assert.Equal(2, form.m_actionType)
        Assert.Equal("", form.m_Action)
        Assert.Equal("DATAFORM@formmail.example", form.m_from)
        Assert.Equal("url", form.m_urlback)
        Assert.Equal(If(security, "serial", ""), form.m_SerialSecurity)
    End Sub

    ''' <summary>
    ''' The first line must be the version, since Host.LoadPage reads it into Kernel.CurPageVersion
    ''' before Form.Load reads the rest.
    ''' </summary>
    Private Function LoadLines(ByVal ParamArray lines() As String) As ObteTia.OBJForm
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, lines)
        Dim host As New Host({})
        host.LoadPage(path)
        Return host.Form
    End Function

    <Fact>
    Public Sub CopyFromCopiesTheEightSettings()
        Dim source As New Host({}), copy As New Host({})
        With source.Form
            .m_Action = "mailto:a@site.example" : .m_actionType = 1 : .m_to = "to" : .m_from = "from"
            .m_subject = "subject" : .m_urlback = "url" : .m_SerialSecurity = "serial" : .m_EmailSecurity = "email"
        End With
        ' CopyFrom takes the base CLMManageObject, so OBJForm's override must accept a form passed
        ' as its base type.
        copy.Form.CopyFrom(source.Form)
        AssertSameSettings(source.Form, copy.Form)
    End Sub
End Class
