' Stand-in for the host SDK's LMWebCreatorKernelRes9.VBHelpers, which gives controls the host's
' look. The host's look can't be had, so the controls keep their own.
Namespace LMWebCreatorKernelRes9
    Public Class VBHelpers
        Public Shared Sub LMInitControls(ByVal controls As Control.ControlCollection, ByVal kernel As LMHypKernelWrp9.CLMKernel)
        End Sub
    End Class
End Namespace
