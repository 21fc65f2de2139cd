' Edits the submit action of one form object inside a tab control. The constructor takes the form
' data and its wrapper, gets the kernel from the wrapper and splits the application language. Init
' then copies the form's fields into the controls once. After that, each radio button or text box
' handler records an undo step on the kernel with PushUndoModifyObject before it writes to m_form,
' then calls ValidateObjForm to refresh the error box. The init flag stops the checks made while
' filling from being taken as user edits.
Imports LMHypKernelWrp9
Imports LMUtilRes9

''' <summary>
''' Tab that edits a form's submit action. m_actionType 0 is the form service, 1 is a mailto link, 2
''' is a URL and 3 is a script. Only type 0 uses panDALSATIX. The others share Panel2 and TextAction.
''' </summary>
Public Class TabForm
    ''' <summary>
    ''' Every message the tab shows is read by key from the "ObteTia.strings" resources embedded in
    ''' this assembly, so a new message needs a key there.
    ''' </summary>
    Dim ResMan As Resources.ResourceManager = _
       New Resources.ResourceManager("ObteTia.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' m_objwrp is the object handed to the kernel's undo stack, while m_form holds the values each
    ''' handler reads and writes; both come from the constructor and every handler shares them.
    ''' </summary>
    Public m_objwrp As CLMObject
    Public m_form As OBJForm
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' lang and slang are the two halves of the application language on either side of its hyphen;
    ''' they are set in the constructor and not read in this class.
    ''' </summary>
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Stays False until FillFormTab has run, so the radio handlers ignore the CheckedChanged
    ''' events that FillFormTab itself raises.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False

    Public Sub New(ByVal objmanage As OBJForm, ByVal obj As CLMObject)
        MyBase.New()
        m_form = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        Dim slangLMHyp As String
        Dim tabLang() As String
        m_kernel.GetAppliactionLanguage(slangLMHyp)
        ' For "fr-FR" the split gives lang "fr" and slang "FR". The language string must contain a
        ' hyphen, or reading tabLang(1) throws IndexOutOfRangeException.
        tabLang = slangLMHyp.Split(New Char() {"-"c})
        lang = tabLang(0)
        slang = tabLang(1)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Initialize control (Added lines)
        LMWebCreatorKernelRes9.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

    Private Sub GetValueAndAssociateFromString(ByVal str As String, ByRef value As String, ByRef associate As String)
        'The string str MUST be in the form .....[....]
        Dim posFirstChar As Integer
        Dim posLastChar As Integer
        value = str
        associate = ""
        posFirstChar = InStr(value, "[")

        If posFirstChar > 0 Then
            posLastChar = InStrRev(value, "]")
            value = Mid(str, 1, posFirstChar - 3)
            associate = Mid(str, posFirstChar + 1, posLastChar - posFirstChar - 1)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds TextError from m_form alone, so it can be called after any change. Types 1 to 3
    ''' need only a non-empty action, and a filled action leaves the box empty. Type 0 checks four
    ''' fields and adds one message line for each empty one, so an empty recipient and an empty
    ''' subject give two lines. Any other type value leaves the box cleared.
    ''' </summary>
    Public Sub ValidateObjForm()
        TextError.Clear()
        If m_form.m_actionType > 0 And m_form.m_Action = "" Then
            TextError.Text = ResMan.GetString("RES_GENERAL_EMPTY_ACTION")
        ElseIf m_form.m_actionType = 0 Then
            Dim str As String
            str = ""
            If m_form.m_to = "" Then
                str = str & ResMan.GetString("RES_GENERAL_EMPTY_EMAIL") & vbCrLf
            End If
            If m_form.m_subject = "" Then
                str = str & ResMan.GetString("RES_GENERAL_EMPTY_SUBJECT") & vbCrLf
            End If
            If m_form.m_SerialSecurity = "" Then
                str = str & ResMan.GetString("RES_GENERAL_EMPTY_SERIAL_SECURITY") & vbCrLf
            End If
            If m_form.m_EmailSecurity = "" Then
                str = str & ResMan.GetString("RES_GENERAL_EMPTY_EMAIL_SECURITY") & vbCrLf
            End If

            TextError.Text = str
        End If

    End Sub

    ''' <summary>
    ''' Runs FillFormTab only on the first call, so later calls keep whatever the user has typed.
    ''' The kernel is fetched again from the wrapper before filling.
    ''' </summary>
    Public Sub Init()
        If Not m_blnInitDone Then
            m_objwrp.GetKernel(m_kernel)
            FillFormTab()
            BringToFront()
            ' Set only after filling. The Checked = True lines in FillFormTab raise CheckedChanged
            ' while the handlers still exit early, so filling adds no undo entry and changes no
            ' type.
            m_blnInitDone = True
        End If
    End Sub

    ''' <summary>
    ''' An action type outside 0 to 3 leaves the controls as the designer set them, with
    ''' RadioDALSATIX checked.
    ''' </summary>
    Private Sub FillFormTab()
        Dim pos As Integer
        Select Case m_form.m_actionType
            Case 0
                RadioDALSATIX.Checked = True
                LabelEmail.Visible = False
                LabelJavascript.Visible = False
                LabelURL.Visible = False
                Panel2.Visible = False
                panDALSATIX.Visible = True
                txtTo.Text = m_form.m_to
                txtSubject.Text = m_form.m_subject
                txtUrl.Text = m_form.m_urlback
                txtSerialRegistered.Text = m_form.m_SerialSecurity
                ' When the form has no serial yet, the licence's serial number is shown and also
                ' written to m_form without an undo entry. The form keeps that serial even if the
                ' user changes nothing.
                If txtSerialRegistered.Text = "" Then
                    Dim objLic As New LMHypAppWRP9.CLMLicence
                    objLic.IsValid(0)
                    txtSerialRegistered.Text = objLic.GetSerialNumber()
                    m_form.m_SerialSecurity = objLic.GetSerialNumber()
                End If
                txtEmailRegistered.Text = m_form.m_EmailSecurity
            Case 1
                RadioEMail.Checked = True
                LabelEmail.Visible = True
                LabelJavascript.Visible = False
                LabelURL.Visible = False
                ' For "mailto:a@b" pos is 1, so Mid starts at 8 and shows "a@b". An action without
                ' the prefix, as after a change of type, shows whole.
                pos = InStr(m_form.m_Action, "mailto:")
                TextAction.Text = Mid(m_form.m_Action, If(pos > 0, pos + 7, 1))
                Panel2.Visible = True
                panDALSATIX.Visible = False
            Case 2
                RadioURL.Checked = True
                LabelEmail.Visible = False
                LabelJavascript.Visible = False
                LabelURL.Visible = True
                ' URL actions carry no prefix, so they are shown and stored exactly as typed.
                TextAction.Text = m_form.m_Action
                Panel2.Visible = True
                panDALSATIX.Visible = False
            Case 3
                RadioJavascript.Checked = True
                LabelEmail.Visible = False
                LabelJavascript.Visible = True
                LabelURL.Visible = False
                ' This strips the prefix the same way as for mailto. For "javascript:go()" pos is
                ' 1, so Mid starts at 12 and shows "go()".
                pos = InStr(m_form.m_Action, "javascript:")
                TextAction.Text = Mid(m_form.m_Action, If(pos > 0, pos + 11, 1))
                Panel2.Visible = True
                panDALSATIX.Visible = False
        End Select


    End Sub

    ''' <summary>
    ''' Visibility follows the event whether the radio became checked or unchecked. Only the branch
    ''' for the checked radio records undo and sets the type. m_Action and TextAction are left as
    ''' they were, and the new type applies when the action is next committed.
    ''' </summary>
    Private Sub RadioEMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioEMail.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        LabelEmail.Visible = True
        LabelJavascript.Visible = False
        LabelURL.Visible = False
        Panel2.Visible = True
        panDALSATIX.Visible = False
        If RadioEMail.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_actionType = 1
            ValidateObjForm()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the mail radio, setting type 2 and showing the URL label.
    ''' </summary>
    Private Sub RadioURL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioURL.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        LabelEmail.Visible = False
        LabelJavascript.Visible = False
        LabelURL.Visible = True
        Panel2.Visible = True
        panDALSATIX.Visible = False
        If RadioURL.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_actionType = 2
            ValidateObjForm()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, setting type 3. A stored action is only given the "javascript:" prefix on its
    ''' next commit.
    ''' </summary>
    Private Sub RadioJavascript_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioJavascript.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        LabelEmail.Visible = False
        LabelJavascript.Visible = True
        LabelURL.Visible = False
        Panel2.Visible = True
        panDALSATIX.Visible = False
        If RadioJavascript.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_actionType = 3
            ValidateObjForm()
        End If
    End Sub

    ''' <summary>
    ''' Switching to the form service shows panDALSATIX. ValidateObjForm then reports each of its
    ''' four fields that is empty.
    ''' </summary>
    Private Sub RadioDALSATIX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDALSATIX.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        LabelEmail.Visible = False
        LabelJavascript.Visible = False
        LabelURL.Visible = False
        Panel2.Visible = False
        panDALSATIX.Visible = True
        If RadioDALSATIX.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_actionType = 0
            ValidateObjForm()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The message box uses the tab's Text as its title.
        MsgBox(ResMan.GetString("RES_WARNING_EMAIL"), MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The resource string is passed to the shell as it is, so it must be something
        ' Process.Start can open, such as a path or a URL.
        Process.Start(ResMan.GetString("RES_WARNING_LICENCE"))
    End Sub

    Private Sub butDelLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelLink.Click
        ' The undo entry is pushed before the URL is cleared in the model and in its box, so undo
        ' brings the old URL back.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_form.m_urlback = ""
        txtUrl.Text = ""
        ValidateObjForm()
    End Sub

    ''' <summary>
    ''' Enter commits through the LostFocus handler. Escape discards the typed text, reloads m_to
    ''' and puts the caret at the end. The other text boxes follow the same pattern.
    ''' </summary>
    Private Sub txtTo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTo.KeyUp
        If e.KeyCode = Keys.Enter Then Me.txtTo_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtTo.Text = m_form.m_to
            txtTo.SelectionStart = txtTo.Text.Length()
            ValidateObjForm()
        End If
    End Sub

    Private Sub txtTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTo.LostFocus
        Try
            ' Leaving the box unchanged adds no undo entry. The undo entry is pushed before the
            ' write, so it holds the previous value. Any exception during the commit is caught and
            ' dropped.
            If m_form.m_to = txtTo.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_to = txtTo.Text
            ValidateObjForm()
        Catch
        End Try
    End Sub

    Private Sub txtSubject_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubject.KeyUp
        If e.KeyCode = Keys.Enter Then Me.txtSubject_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtSubject.Text = m_form.m_subject
            txtSubject.SelectionStart = txtSubject.Text.Length()
            ValidateObjForm()
        End If
    End Sub

    Private Sub txtSubject_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.LostFocus
        Try
            If m_form.m_subject = txtSubject.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_subject = txtSubject.Text
            ValidateObjForm()
        Catch
        End Try
    End Sub

    Private Sub txtUrl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUrl.KeyUp
        If e.KeyCode = Keys.Enter Then Me.txtUrl_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtUrl.Text = m_form.m_urlback
            txtUrl.SelectionStart = txtUrl.Text.Length()
            ValidateObjForm()
        End If
    End Sub

    Private Sub txtUrl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUrl.LostFocus
        Try
            ' ValidateObjForm does not check the return URL, so an empty one raises no message.
            If m_form.m_urlback = txtUrl.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_urlback = txtUrl.Text
            ValidateObjForm()
        Catch
        End Try
    End Sub

    Private Sub txtSerialRegistered_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSerialRegistered.KeyUp
        If e.KeyCode = Keys.Enter Then Me.txtSerialRegistered_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtSerialRegistered.Text = m_form.m_SerialSecurity
            txtSerialRegistered.SelectionStart = txtSerialRegistered.Text.Length()
            ValidateObjForm()
        End If
    End Sub

    Private Sub txtSerialRegistered_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSerialRegistered.LostFocus
        Try
            ' A commit here replaces the serial that FillFormTab may have taken from the licence.
            If m_form.m_SerialSecurity = txtSerialRegistered.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_SerialSecurity = txtSerialRegistered.Text
            ValidateObjForm()
        Catch
        End Try
    End Sub

    Private Sub txtEmailRegistered_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmailRegistered.KeyUp
        If e.KeyCode = Keys.Enter Then Me.txtEmailRegistered_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtEmailRegistered.Text = m_form.m_EmailSecurity
            txtEmailRegistered.SelectionStart = txtEmailRegistered.Text.Length()
            ValidateObjForm()
        End If
    End Sub

    Private Sub txtEmailRegistered_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailRegistered.LostFocus
        Try
            If m_form.m_EmailSecurity = txtEmailRegistered.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_form.m_EmailSecurity = txtEmailRegistered.Text
            ValidateObjForm()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Escape reloads the box with the same prefix stripping as FillFormTab, so the shown text
    ''' matches what was loaded.
    ''' </summary>
    Private Sub TextAction_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextAction.KeyUp
        If e.KeyCode = Keys.Enter Then TextAction_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            Dim pos As Integer
            If m_form.m_actionType = 3 Then
                pos = InStr(m_form.m_Action, "javascript:")
                TextAction.Text = Mid(m_form.m_Action, If(pos > 0, pos + 11, 1))
            ElseIf m_form.m_actionType = 1 Then
                pos = InStr(m_form.m_Action, "mailto:")
                TextAction.Text = Mid(m_form.m_Action, If(pos > 0, pos + 7, 1))
            Else
                TextAction.Text = m_form.m_Action
            End If
            TextAction.SelectionStart = TextAction.Text.Length()
            ValidateObjForm()
        End If
    End Sub

    Private Sub TextAction_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextAction.LostFocus
        Try
            ' These three checks treat the box as unchanged when it equals the stored action with
            ' or without its type's prefix. For type 3 with "javascript:go()" stored, leaving
            ' "go()" in the box adds no undo entry.
            If m_form.m_Action = TextAction.Text Then Exit Sub
            If m_form.m_actionType = 3 And m_form.m_Action = "javascript:" & TextAction.Text Then Exit Sub
            If m_form.m_actionType = 1 And m_form.m_Action = "mailto:" & TextAction.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            ' The stored action gets the "javascript:" or "mailto:" prefix back, unless the box is
            ' empty. The box shows it without the prefix.
            If m_form.m_actionType = 3 And TextAction.Text <> "" Then
                m_form.m_Action = "javascript:" & TextAction.Text
            ElseIf m_form.m_actionType = 1 And TextAction.Text <> "" Then
                m_form.m_Action = "mailto:" & TextAction.Text
            Else
                ' Types 0 and 2 store the text as typed. An empty box stores an empty action for
                ' every type, and ValidateObjForm then reports it for types 1 to 3.
                m_form.m_Action = TextAction.Text
            End If
            ValidateObjForm()
        Catch
        End Try
    End Sub

End Class
