' Stand-in for the host's form-field object (LMFField.OBJFField): a field that belongs to the form
' named in m_OwnerForm and publishes itself inside it.
Namespace LMFField
    Public Class OBJFField
        Inherits KernelManageObject.CLMManageObject
        Public m_OwnerForm As String = ""

        Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
            Get
                Return m_privateobjectwrp
            End Get
        End Property

        Public Sub FormFieldExportHTMLLayout(ByVal fio As KernFileIO.KernFileIO, ByVal formName As String)
            fio.WriteString("<input type='text' id='" + ObjectName + "' name='" + ObjectName + "'>")
        End Sub

        Public Sub FormFieldExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal strBaseParam As String, ByVal formName As String)
            fio.WriteString("FormFieldBind('" + formName + "','" + ObjectName + "');")
        End Sub
    End Class
End Namespace
