' Stand-in for the host SDK's KernManage.CKernelManage: finds the plug-in objects of a page.
Namespace KernManage
    Public Class CKernelManage
        Public Function GetManageObjectFromName(ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal name As String) As KernelManageObject.CLMManageObject
            Return kernel.Objects.FirstOrDefault(Function(o) o.ObjectName = name)
        End Function
    End Class
End Namespace
