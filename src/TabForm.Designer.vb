<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TextError As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSerialRegistered As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEmailRegistered As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine1 As LMUtilRes9.LMShadowLine
    Friend WithEvents LmShadowLine2 As LMUtilRes9.LMShadowLine
    Friend WithEvents PanelForm As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelJavascript As System.Windows.Forms.Label
    Friend WithEvents TextAction As System.Windows.Forms.TextBox
    Friend WithEvents LabelEmail As System.Windows.Forms.Label
    Friend WithEvents LabelURL As System.Windows.Forms.Label
    Friend WithEvents RadioJavascript As System.Windows.Forms.RadioButton
    Friend WithEvents RadioURL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioEMail As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents RadioDALSATIX As System.Windows.Forms.RadioButton
    Friend WithEvents panDALSATIX As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents butDelLink As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabForm))
        Me.PanelForm = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.RadioDALSATIX = New System.Windows.Forms.RadioButton()
        Me.RadioJavascript = New System.Windows.Forms.RadioButton()
        Me.RadioURL = New System.Windows.Forms.RadioButton()
        Me.RadioEMail = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panDALSATIX = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEmailRegistered = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSerialRegistered = New System.Windows.Forms.TextBox()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.butDelLink = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LmShadowLine2 = New LMUtilRes9.LMShadowLine()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextAction = New System.Windows.Forms.TextBox()
        Me.LabelJavascript = New System.Windows.Forms.Label()
        Me.LabelEmail = New System.Windows.Forms.Label()
        Me.LabelURL = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LmShadowLine1 = New LMUtilRes9.LMShadowLine()
        Me.TextError = New System.Windows.Forms.TextBox()
        Me.PanelForm.SuspendLayout()
        Me.panDALSATIX.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelForm
        '
        Me.PanelForm.AccessibleDescription = Nothing
        Me.PanelForm.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelForm, "PanelForm")
        Me.PanelForm.BackgroundImage = Nothing
        Me.PanelForm.Controls.Add(Me.LinkLabel2)
        Me.PanelForm.Controls.Add(Me.LinkLabel1)
        Me.PanelForm.Controls.Add(Me.RadioDALSATIX)
        Me.PanelForm.Controls.Add(Me.RadioJavascript)
        Me.PanelForm.Controls.Add(Me.RadioURL)
        Me.PanelForm.Controls.Add(Me.RadioEMail)
        Me.PanelForm.Controls.Add(Me.Label1)
        Me.PanelForm.Font = Nothing
        Me.PanelForm.Name = "PanelForm"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AccessibleDescription = Nothing
        Me.LinkLabel2.AccessibleName = Nothing
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Font = Nothing
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Red
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.UseCompatibleTextRendering = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AccessibleDescription = Nothing
        Me.LinkLabel1.AccessibleName = Nothing
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.Font = Nothing
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Red
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'RadioDALSATIX
        '
        Me.RadioDALSATIX.AccessibleDescription = Nothing
        Me.RadioDALSATIX.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioDALSATIX, "RadioDALSATIX")
        Me.RadioDALSATIX.BackgroundImage = Nothing
        Me.RadioDALSATIX.Checked = True
        Me.RadioDALSATIX.Font = Nothing
        Me.RadioDALSATIX.Name = "RadioDALSATIX"
        Me.RadioDALSATIX.TabStop = True
        '
        'RadioJavascript
        '
        Me.RadioJavascript.AccessibleDescription = Nothing
        Me.RadioJavascript.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioJavascript, "RadioJavascript")
        Me.RadioJavascript.BackgroundImage = Nothing
        Me.RadioJavascript.Font = Nothing
        Me.RadioJavascript.Name = "RadioJavascript"
        '
        'RadioURL
        '
        Me.RadioURL.AccessibleDescription = Nothing
        Me.RadioURL.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioURL, "RadioURL")
        Me.RadioURL.BackgroundImage = Nothing
        Me.RadioURL.Font = Nothing
        Me.RadioURL.Name = "RadioURL"
        '
        'RadioEMail
        '
        Me.RadioEMail.AccessibleDescription = Nothing
        Me.RadioEMail.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioEMail, "RadioEMail")
        Me.RadioEMail.BackgroundImage = Nothing
        Me.RadioEMail.Font = Nothing
        Me.RadioEMail.Name = "RadioEMail"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'panDALSATIX
        '
        Me.panDALSATIX.AccessibleDescription = Nothing
        Me.panDALSATIX.AccessibleName = Nothing
        resources.ApplyResources(Me.panDALSATIX, "panDALSATIX")
        Me.panDALSATIX.BackgroundImage = Nothing
        Me.panDALSATIX.Controls.Add(Me.Label9)
        Me.panDALSATIX.Controls.Add(Me.txtEmailRegistered)
        Me.panDALSATIX.Controls.Add(Me.Label8)
        Me.panDALSATIX.Controls.Add(Me.Label3)
        Me.panDALSATIX.Controls.Add(Me.txtSerialRegistered)
        Me.panDALSATIX.Controls.Add(Me.txtUrl)
        Me.panDALSATIX.Controls.Add(Me.Label6)
        Me.panDALSATIX.Controls.Add(Me.Label5)
        Me.panDALSATIX.Controls.Add(Me.Label4)
        Me.panDALSATIX.Controls.Add(Me.txtSubject)
        Me.panDALSATIX.Controls.Add(Me.txtTo)
        Me.panDALSATIX.Controls.Add(Me.butDelLink)
        Me.panDALSATIX.Controls.Add(Me.Label7)
        Me.panDALSATIX.Controls.Add(Me.LmShadowLine2)
        Me.panDALSATIX.Font = Nothing
        Me.panDALSATIX.Name = "panDALSATIX"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'txtEmailRegistered
        '
        Me.txtEmailRegistered.AccessibleDescription = Nothing
        Me.txtEmailRegistered.AccessibleName = Nothing
        resources.ApplyResources(Me.txtEmailRegistered, "txtEmailRegistered")
        Me.txtEmailRegistered.BackgroundImage = Nothing
        Me.txtEmailRegistered.Font = Nothing
        Me.txtEmailRegistered.Name = "txtEmailRegistered"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'txtSerialRegistered
        '
        Me.txtSerialRegistered.AccessibleDescription = Nothing
        Me.txtSerialRegistered.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSerialRegistered, "txtSerialRegistered")
        Me.txtSerialRegistered.BackgroundImage = Nothing
        Me.txtSerialRegistered.Font = Nothing
        Me.txtSerialRegistered.Name = "txtSerialRegistered"
        '
        'txtUrl
        '
        Me.txtUrl.AccessibleDescription = Nothing
        Me.txtUrl.AccessibleName = Nothing
        resources.ApplyResources(Me.txtUrl, "txtUrl")
        Me.txtUrl.BackgroundImage = Nothing
        Me.txtUrl.Font = Nothing
        Me.txtUrl.Name = "txtUrl"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'txtSubject
        '
        Me.txtSubject.AccessibleDescription = Nothing
        Me.txtSubject.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSubject, "txtSubject")
        Me.txtSubject.BackgroundImage = Nothing
        Me.txtSubject.Font = Nothing
        Me.txtSubject.Name = "txtSubject"
        '
        'txtTo
        '
        Me.txtTo.AccessibleDescription = Nothing
        Me.txtTo.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.BackgroundImage = Nothing
        Me.txtTo.Font = Nothing
        Me.txtTo.Name = "txtTo"
        '
        'butDelLink
        '
        Me.butDelLink.AccessibleDescription = Nothing
        Me.butDelLink.AccessibleName = Nothing
        resources.ApplyResources(Me.butDelLink, "butDelLink")
        Me.butDelLink.BackgroundImage = Nothing
        Me.butDelLink.Font = Nothing
        Me.butDelLink.ImageList = Me.ImageUtilList
        Me.butDelLink.Name = "butDelLink"
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.TextAction)
        Me.Panel2.Controls.Add(Me.LabelJavascript)
        Me.Panel2.Controls.Add(Me.LabelEmail)
        Me.Panel2.Controls.Add(Me.LabelURL)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        '
        'TextAction
        '
        Me.TextAction.AccessibleDescription = Nothing
        Me.TextAction.AccessibleName = Nothing
        resources.ApplyResources(Me.TextAction, "TextAction")
        Me.TextAction.BackgroundImage = Nothing
        Me.TextAction.Font = Nothing
        Me.TextAction.Name = "TextAction"
        '
        'LabelJavascript
        '
        Me.LabelJavascript.AccessibleDescription = Nothing
        Me.LabelJavascript.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelJavascript, "LabelJavascript")
        Me.LabelJavascript.Font = Nothing
        Me.LabelJavascript.Name = "LabelJavascript"
        '
        'LabelEmail
        '
        Me.LabelEmail.AccessibleDescription = Nothing
        Me.LabelEmail.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelEmail, "LabelEmail")
        Me.LabelEmail.Font = Nothing
        Me.LabelEmail.Name = "LabelEmail"
        '
        'LabelURL
        '
        Me.LabelURL.AccessibleDescription = Nothing
        Me.LabelURL.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelURL, "LabelURL")
        Me.LabelURL.Font = Nothing
        Me.LabelURL.Name = "LabelURL"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label19
        '
        Me.Label19.AccessibleDescription = Nothing
        Me.Label19.AccessibleName = Nothing
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Font = Nothing
        Me.Label19.Name = "Label19"
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        '
        'TextError
        '
        Me.TextError.AccessibleDescription = Nothing
        Me.TextError.AccessibleName = Nothing
        resources.ApplyResources(Me.TextError, "TextError")
        Me.TextError.BackColor = System.Drawing.SystemColors.Window
        Me.TextError.BackgroundImage = Nothing
        Me.TextError.Font = Nothing
        Me.TextError.ForeColor = System.Drawing.Color.Red
        Me.TextError.Name = "TextError"
        Me.TextError.ReadOnly = True
        '
        'TabForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TextError)
        Me.Controls.Add(Me.PanelForm)
        Me.Controls.Add(Me.panDALSATIX)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "TabForm"
        Me.PanelForm.ResumeLayout(False)
        Me.PanelForm.PerformLayout()
        Me.panDALSATIX.ResumeLayout(False)
        Me.panDALSATIX.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
