''' <summary>
''' The form's property class: OBJForm.Init makes it from the object wrapper and the form, and
''' GetPropertyClass hands it to the host.
''' </summary>
Public Class FormPropertyClass
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_form As OBJForm

    Public Sub New(ByVal objwrp As LMHypKernelWrp9.CLMObject, ByVal form As OBJForm)
        m_objwrp = objwrp
        m_form = form
    End Sub
End Class
