Imports LMHypKernelWrp9

''' <summary>
''' The example host: does the host program's part for one page that holds the form Form1 and its
''' fields, through the stand-ins in stubs/.
''' </summary>
Public Class Host
    Public Const HostVersion As String = "9.0.0.0"
    Public ReadOnly Kernel As New CLMKernel
    Public ReadOnly Form As New ObteTia.OBJForm
    Public ReadOnly FormWrapper As New CLMObject(Kernel, "Form1")

    Public Sub New(ByVal fieldNames As IEnumerable(Of String))
        Kernel.CurPageVersion = HostVersion
        Form.GetDefaultWH(FormWrapper.w, FormWrapper.h)
        Form.Init(FormWrapper)
        Kernel.Objects.Add(Form)
        For Each name As String In fieldNames
            Dim field As New LMFField.OBJFField
            field.Init(New CLMObject(Kernel, name))
            field.m_OwnerForm = FormWrapper.objectname
            Kernel.Objects.Add(field)
        Next
    End Sub

    ' The page file's first line is the version of the host that wrote it.
    Public Sub LoadPage(ByVal path As String)
        Using fio As New KernFileIO.KernFileIO(path, False)
            fio.LoadStringW(Kernel.CurPageVersion)
            Form.Load(fio)
        End Using
    End Sub

    Public Sub SavePage(ByVal path As String)
        Using fio As New KernFileIO.KernFileIO(path, True)
            fio.WriteString(HostVersion)
            Form.Save(fio)
        End Using
    End Sub

    ' Publishes the page beside its file, as an .html and a .js file.
    Public Sub Publish(ByVal path As String)
        Using fio As New KernFileIO.KernFileIO(IO.Path.ChangeExtension(path, ".html"), True),
              fiojs As New KernFileIO.KernFileIO(IO.Path.ChangeExtension(path, ".js"), True)
            Form.ExportHTMLLayoutObjectPre(fio, "", "", "", "", 0)
            Form.ExportToDHTML(fio, "", "")
            Form.ExportDHTMLOtherScriptPre(fio, 0, fiojs)
            Form.ExportDHTMLOtherScriptNext(fio, 0, fiojs)
        End Using
    End Sub

    ' The host's window: the object's property tab, the host's options and position tabs, and a
    ' canvas with the object at its size and its thumbnail beside it.
    Public Function CreateWindow() As System.Windows.Forms.Form
        Dim window As New System.Windows.Forms.Form With {.Text = "ObteTia example host", .ClientSize = New Size(640, 440)}
        Dim tabs As New TabControl With {.Dock = DockStyle.Left, .Width = 400}
        Dim propertyTab As New TabPage(Form.GetPresetName())
        Dim optionsTab As New TabPage("Options")
        Dim positionTab As New TabPage("Position")
        tabs.TabPages.AddRange({propertyTab, optionsTab, positionTab})
        Form.ShowTabElement(propertyTab)
        Dim options As New HostTabs.TabOptions With {.Dock = DockStyle.Fill, .Visible = False}
        optionsTab.Controls.Add(options)
        Form.SetTabOptions(options)
        Dim position As New HostTabs.TabPosition With {.Dock = DockStyle.Fill, .Visible = False}
        positionTab.Controls.Add(position)
        Form.SetTabPosition(position)
        Dim canvas As New Panel With {.Dock = DockStyle.Fill, .BackColor = SystemColors.AppWorkspace}
        AddHandler canvas.Paint,
            Sub(sender, e)
                Form.Draw(e.Graphics, 20, 20, FormWrapper.w, FormWrapper.h)
                e.Graphics.TranslateTransform(40 + FormWrapper.w, 20)
                Form.DrawThumbnail(e.Graphics, 24, 24)
            End Sub
        window.Controls.Add(canvas)
        window.Controls.Add(tabs)
        Return window
    End Function
End Class
