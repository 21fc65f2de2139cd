Public Class OBJForm
    Inherits KernelManageObject.CLMManageObject
    ''' <summary>
    ''' Obtained from the wrapper in Init; Load asks it for the page version, and the exports ask it
    ''' for the list of object names.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Used by both exports to turn each object name into its managed object.
    ''' </summary>
    Private m_kernelmanage As KernManage.CKernelManage
    Public m_netcomclass As FormPropertyClass
    Public m_Action As String = ""
    ''' <summary>
    ''' Picks the form tag written on export and, when it is 0, the hidden mail fields; Save stores
    ''' it as text and Load reads it back through implicit conversion.
    ''' </summary>
    Public m_actionType As Integer ' 0 --> lm
    ' 1 --> mail œ creation automatique dans le client de mail
    ' 2 --> script client normal
    ' 3 --> javascript
    Public m_to As String = ""
    ''' <summary>
    ''' Default sender; Load restores this address, not an empty string, when the stored sender is
    ''' "NULL".
    ''' </summary>
    Public m_from As String = "DATAFORM@formmail.example"
    Public m_subject As String = ""
    Public m_urlback As String = ""
    ''' <summary>
    ''' These two values and m_to reach the exported page only as encoded script variables, never as
    ''' form markup.
    ''' </summary>
    Public m_SerialSecurity As String = ""
    Public m_EmailSecurity As String = ""
    Public m_bmpDraw As Bitmap
    Public m_bmpThumbnail As Bitmap
    ''' <summary>
    ''' Descriptions, bitmaps and the tab abbreviation are all looked up in the "ObteTia.strings"
    ''' resources of this assembly.
    ''' </summary>
    Private m_ResMan As Resources.ResourceManager = New Resources.ResourceManager("ObteTia.strings", Me.GetType.Assembly)


    ''' <summary>
    ''' Reads the wrapper's event and action lists into parallel arrays, grows each by two and
    ''' writes them back; with 3 existing names Count is 3, ReDim Preserve gives indices 0..4, and
    ''' the new entries land at 3 and 4.
    ''' </summary>
    Private Sub AddEventsActions()
        Dim arrstrname() As String
        Dim arrstrdescr() As String
        Dim i As Integer
        m_objectwrp.GetEventsName(arrstrname)
        m_objectwrp.GetEventsDescription(arrstrdescr)
        i = arrstrname.Count
        ReDim Preserve arrstrname(0 To i + 1)
        ReDim Preserve arrstrdescr(0 To i + 1)
        arrstrname(i) = "OnSubmit"
        arrstrdescr(i) = m_ResMan.GetString("RES_EVENT_ONSUBMIT")
        arrstrname(i + 1) = "OnReset"
        arrstrdescr(i + 1) = m_ResMan.GetString("RES_EVENT_ONRESET")
        m_objectwrp.SetEventsNameDescription(arrstrname, arrstrdescr)
        ' The same variables receive the action lists below, so they are cleared first.
        arrstrname = Nothing
        arrstrdescr = Nothing

        m_objectwrp.GetActionsName(arrstrname)
        m_objectwrp.GetActionsDescription(arrstrdescr)

        i = arrstrname.Count
        ReDim Preserve arrstrname(0 To i + 1)
        ReDim Preserve arrstrdescr(0 To i + 1)
        ' The action names are script call text, trailing semicolon included, unlike the bare
        ' event names.
        arrstrname(i) = "FSubmit();"
        arrstrdescr(i) = m_ResMan.GetString("RES_ACTION_SUBMIT")
        arrstrname(i + 1) = "FReset();"
        arrstrdescr(i + 1) = m_ResMan.GetString("RES_ACTION_RESET")
        m_objectwrp.SetActionsNameDescription(arrstrname, arrstrdescr)
    End Sub
    ''' <summary>
    ''' Order matters: the wrapper has to be stored first because m_objectwrp reads it, and
    ''' GetKernel, FormPropertyClass and AddEventsActions all go through the wrapper.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_kernelmanage = New KernManage.CKernelManage
        m_netcomclass = New FormPropertyClass(m_objectwrp, Me)

        m_bmpDraw = m_ResMan.GetObject("ImageDraw")
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        ' Only the thumbnail has its magenta pixels made transparent; the design bitmap is drawn
        ' unchanged.
        m_bmpThumbnail.MakeTransparent(System.Drawing.Color.Magenta)
        AddEventsActions()
        IsVirtual = True
    End Sub


    ''' <summary>
    ''' Returns "" until Init has supplied a wrapper, so callers get an empty name instead of a
    ''' dereference of Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then
                Return ""
            End If
            Return m_objectwrp.objectname
        End Get
    End Property
    ''' <summary>
    ''' Typed view of the base field m_privateobjectwrp that Init sets.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    ' ReReads the members from the stream fio
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' Holds the action type as text until it is converted into m_actionType.
        Dim typest As String = ""
        ' Every version stores the action; a stored "NULL" stands for an empty value, matching
        ' Save.
        fio.LoadStringW(m_Action)
        If m_Action = "NULL" Then m_Action = ""
        If m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("7.0.0.5") Then
            fio.LoadStringW(typest)
            m_actionType = typest
            fio.LoadStringW(m_to)
            If m_to = "NULL" Then m_to = ""
            fio.LoadStringW(m_from)
            If m_from = "NULL" Then m_from = "DATAFORM@formmail.example"

            fio.LoadStringW(m_subject)
            If m_subject = "NULL" Then m_subject = ""
            fio.LoadStringW(m_urlback)
            If m_urlback = "NULL" Then m_urlback = ""
        End If
        If (m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("7.0.0.7") And m_kernel.GetCurPageVersion < m_kernel.VersionStringToDouble("8.0.0.0")) Or m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("8.0.0.22") Then
            fio.LoadStringW(m_SerialSecurity)
            If m_SerialSecurity = "NULL" Then m_SerialSecurity = ""
            fio.LoadStringW(m_EmailSecurity)
            If m_EmailSecurity = "NULL" Then m_EmailSecurity = ""
        End If
        ' These pages stored no type, so it is inferred from the action prefix, ignoring case:
        ' "MAILTO:a@b" gives 1, "javascript:go()" gives 3, and anything else, "" included, gives
        ' 2. Type 0 is never inferred here.
        If (m_kernel.GetCurPageVersion < m_kernel.VersionStringToDouble("7.0.0.5")) Then
            If (Me.m_Action.ToLower.StartsWith("mailto:")) Then
                Me.m_actionType = 1
            ElseIf (Me.m_Action.ToLower.StartsWith("javascript:")) Then
                Me.m_actionType = 3
            Else
                Me.m_actionType = 2
            End If
        End If
        Load = True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        SetPageMarkerTag = "FORM {"
    End Function


    ' Writes the members from the stream fio
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        ' Writes all seven fields in the order Load reads them, with "" written as "NULL"; there
        ' is no version test, so output always has the newest layout.
        Dim s As String
        s = m_Action
        If (s = "") Then
            s = "NULL"
        End If
        fio.WriteString(s)

        ' The Integer goes through implicit conversion to its decimal text, so 2 is written as
        ' "2".
        fio.WriteString(m_actionType)
        s = m_to
        If (s = "") Then
            s = "NULL"
        End If
        fio.WriteString(s)

        s = m_from
        If (s = "") Then
            s = "NULL"
        End If
        fio.WriteString(s)

        s = m_subject
        If (s = "") Then
            s = "NULL"
        End If
        fio.WriteString(s)
        s = m_urlback
        If (s = "") Then
            s = "NULL"
        End If
        fio.WriteString(s)

        s = m_SerialSecurity
        If (s = "") Then
            s = "NULL"
        End If
        fio.WriteString(s)

        s = m_EmailSecurity
        If (s = "") Then
            s = "NULL"
        End If
        fio.WriteString(s)

        Save = True
    End Function

    ''' <summary>
    ''' Centres the icon using the width and height held by the wrapper: with w = 48 and a 32-pixel
    ''' bitmap, (48-32)/2+0.5 = 8.5, which Integer conversion rounds to even, giving 8; with w = 49
    ''' the sum is 9.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        graf.FillRectangle(Brushes.LightGray, xi, yi, wi, hi)
        Dim marginx As Integer = (m_objectwrp.w - m_bmpDraw.Width) / 2 + 0.5
        Dim marginy As Integer = (m_objectwrp.h - m_bmpDraw.Height) / 2 + 0.5
        graf.DrawImage(m_bmpDraw, xi + marginx, yi + marginy)
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        ' The thumbnail is stretched to fill wi by hi from the origin.
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub

    ''' <summary>
    ''' Turns each UTF-16 character into four lowercase hex digits, padded on the left with zeros;
    ''' "A" gives AscW 65, then Hex "41", then "0041". An empty input yields "".
    ''' </summary>
    Public Function StrToHex(ByVal str As String) As String
        Dim i, j As Integer
        Dim chaine, tmp As String
        chaine = ""
        i = str.Length
        For j = 1 To i
            ' Mid is 1-based, which is why the loop runs from 1 to the length.
            tmp = Mid(str, j, 1)
            tmp = Hex(AscW(tmp))
            tmp = tmp.ToLower
            If tmp.Length = 1 Then
                tmp = "000" + tmp
            ElseIf tmp.Length = 2 Then
                tmp = "00" + tmp
            ElseIf tmp.Length = 3 Then
                tmp = "0" + tmp
            End If
            chaine = chaine + tmp
        Next
        StrToHex = chaine
    End Function

    ''' <summary>
    ''' XORs each character of the input with the key character at the same position, cycling
    ''' through the key; Asc reads ANSI codes, and ChrW builds each result character from the XORed
    ''' code.
    ''' </summary>
    Public Function EnDecrypStr(ByVal sSecret As String) As String
        Dim i As Integer
        Dim iStrSecretLen = Len(sSecret)
        Dim iAscCodeA As Integer
        Dim strKey As String
        Dim iKeyLen As Integer
        Dim iAscCodeB As Integer
        Dim sResultat As String
        strKey = "<ENCRYPTION_KEY>"
        sResultat = ""
        iKeyLen = Len(strKey)
        For i = 1 To iStrSecretLen
            ' Gives a 1-based key index that cycles from 1 to the key length: in VB True is -1, so
            ' when i Mod len is 0 the term adds len. For a length of 4, i = 3 gives 3, i = 4 gives
            ' 0 - 4*(-1) = 4, and i = 5 gives 1.
            iAscCodeB = Asc(Mid(strKey, ((i Mod iKeyLen) - (iKeyLen * ((i Mod iKeyLen) = 0))), 1))
            iAscCodeA = Asc(Mid(sSecret, i, 1))
            sResultat = sResultat + ChrW(iAscCodeA Xor (iAscCodeB))
        Next
        Return sResultat
    End Function

    ''' <summary>
    ''' Writes four variables named after the form with suffixes v1 to v4: serial security, email
    ''' security, recipient and licence serial number. Each value passes through StrToHex, the XOR
    ''' and StrToHex again, so one input character becomes 16 hex digits: "A" becomes "0041", then
    ''' four XORed characters, then sixteen digits.
    ''' </summary>
    Public Overrides Function ExportDHTMLOtherScriptPre(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        Dim strCode As String
        strCode = StrToHex(m_SerialSecurity)
        strCode = EnDecrypStr(strCode)
        strCode = StrToHex(strCode)
        fiojs.WriteString("var " + ObjectName + "v1=""" + strCode + """")
        strCode = StrToHex(m_EmailSecurity)
        strCode = EnDecrypStr(strCode)
        strCode = StrToHex(strCode)
        fiojs.WriteString("var " + ObjectName + "v2=""" + strCode + """")
        strCode = StrToHex(m_to)
        strCode = EnDecrypStr(strCode)
        strCode = StrToHex(strCode)
        fiojs.WriteString("var " + ObjectName + "v3=""" + strCode + """")

        Dim oLMLIC As LMHypAppWRP9.CLMLicence
        oLMLIC = New LMHypAppWRP9.CLMLicenceClass
        ' IsValid is called and its result is ignored before the serial number is read.
        oLMLIC.IsValid(0)

        strCode = StrToHex(oLMLIC.GetSerialNumber)
        strCode = EnDecrypStr(strCode)
        strCode = StrToHex(strCode)
        fiojs.WriteString("var " + ObjectName + "v4=""" + strCode + """")
        Return True
    End Function

    ''' <summary>
    ''' Writes no CSS for the form and returns the default False.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' on ne fait rien
    End Function

    ''' <summary>
    ''' Writes the opening tag chosen by the action type, then the markup of every field this form
    ''' owns, then the hidden mail inputs for type 0, then the closing tag.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim listobjname() As String
        Dim i As Integer
        Dim objmanage As KernelManageObject.CLMManageObject
        Dim field As LMFField.OBJFField
        ' The fired event names have a leading underscore, such as "_OnSubmit", whereas
        ' AddEventsActions registers "OnSubmit".
        Dim onevents As String = "onsubmit=FireEvent('" + ObjectName + "','_OnSubmit') onreset=FireEvent('" + ObjectName + "','_OnReset')"
        ' Type 0 posts to a fixed form-to-email service, type 1 posts text/plain to the action,
        ' and types 2 and 3 produce identical tags, with the action HTML-encoded. A value outside
        ' 0..3 writes no opening tag, but the fields and the closing tag are still written.
        Select Case m_actionType
            Case 0
                fio.WriteString("<form method=post id='" + ObjectName + "' name='" + ObjectName + "' action='http://www.formservice.example/services/form2email2.asp' " + onevents + ">")
            Case 1
                fio.WriteString("<form method=post id='" + ObjectName + "' name='" + ObjectName + "' enctype='text/plain' action='" + Net.WebUtility.HtmlEncode(m_Action) + "' " + onevents + ">")
            Case 2
                fio.WriteString("<form method=post id='" + ObjectName + "' name='" + ObjectName + "' action='" + Net.WebUtility.HtmlEncode(m_Action) + "' " + onevents + ">")
            Case 3
                fio.WriteString("<form method=post id='" + ObjectName + "' name='" + ObjectName + "' action='" + Net.WebUtility.HtmlEncode(m_Action) + "' " + onevents + ">")
        End Select
        m_kernel.GetListObjectName(listobjname)
        ' With no object list it returns the default False, and no closing tag is written.
        If listobjname Is Nothing Then Exit Function
        ' The loop starts at index 1, so entry 0 of the name list is never examined.
        For i = 1 To listobjname.Count - 1
            objmanage = m_kernelmanage.GetManageObjectFromName(m_kernel, listobjname(i))
            If objmanage Is Nothing Then Continue For
            If objmanage.ObjectName = "" Then Continue For
            ' Only published fields whose m_OwnerForm equals this form's name are written inside
            ' the form.
            If TypeOf (objmanage) Is LMFField.OBJFField Then
                field = objmanage

                If (field.m_objectwrp.PublishOnInternet = True) Then
                    If field.m_OwnerForm = ObjectName Then
                        field.FormFieldExportHTMLLayout(fio, ObjectName)
                    End If
                End If
            End If
        Next
        ' Inputs for the mail service: sender, subject and return URL are encoded here, while the
        ' check, serial and recipient values are written empty.
        If (m_actionType = 0) Then
            fio.WriteString("<input type='hidden' name='lmcheck' value='0'>")
            fio.WriteString("<input type='hidden' name='lmserialwc' value=''>")
            fio.WriteString("<input type='hidden' name='lmto' value=''>")
            fio.WriteString("<input type='hidden' name='lmfrom' value='" + Net.WebUtility.HtmlEncode(m_from) + "'>")
            fio.WriteString("<input type='hidden' name='lmsubject' value='" + Net.WebUtility.HtmlEncode(m_subject) + "'>")
            fio.WriteString("<input type='hidden' name='lmadr' value='" + Net.WebUtility.HtmlEncode(m_urlback) + "'>")
            fio.WriteString("<input type='hidden' name='lmserial' value=''>")
            fio.WriteString("<input type='hidden' name='lmserialemail' value=''>")
        End If
        fio.WriteString("</form>")
        Return True
    End Function

    ' Writes sequentialy dhtml mui-api game objects calls for the object to the KernFileIO text file
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim listobjname() As String
        Dim i As Integer
        Dim objmanage As KernelManageObject.CLMManageObject
        Dim field As LMFField.OBJFField
        m_kernel.GetListObjectName(listobjname)
        ' Returns the default False when the kernel has no object list.
        If listobjname Is Nothing Then Exit Function
        For i = 1 To listobjname.Count - 1
            objmanage = m_kernelmanage.GetManageObjectFromName(m_kernel, listobjname(i))
            If objmanage Is Nothing Then Continue For
            If objmanage.ObjectName = "" Then Continue For
            If TypeOf (objmanage) Is LMFField.OBJFField Then
                field = objmanage

                If (field.m_objectwrp.PublishOnInternet = True) Then
                    If field.m_OwnerForm = ObjectName Then
                        field.FormFieldExportToDHTML(fio, strBaseParam, ObjectName)
                    End If
                End If
            End If
        Next
        Return True
    End Function

    Public Overrides Function ExportDHTMLOtherScriptNext(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        ' Writes one script call that binds submit and reset handling to this form by name.
        fiojs.WriteString("FormBindSubmitReset('" + ObjectName + "');")
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        GetPresetName = "Form"
    End Function

    ' Retourne la propriété spéciale de l'objet
    Public Overrides Function GetPropertyClass() As Object
        ' This is the property object created in Init, or Nothing before Init has run.
        GetPropertyClass = m_netcomclass
    End Function

    Public Overrides Function GetInfo() As String
        ' The summary text is the raw action string, or "" when none is set.
        GetInfo = Me.m_Action
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As TabPage)
        Dim tabelement As TabForm
        ' A new TabForm is built on every call; its Init runs only after it has been added to the
        ' tab's controls.
        tabelement = New TabForm(Me, m_objectwrp)
        tabelement.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        tabelement.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        tab.Controls.Add(tabelement)
        tabelement.Init()

    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        ' tab is late-bound; it receives the wrapper and the localized short form name.
        tab.Init(m_objectwrp, m_ResMan.GetString("RES_ABRVNAMEFORM"))
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' obj must be an OBJForm, or the conversion throws. Only the stored settings are copied; the
    ''' kernel, bitmaps and property class remain those of this object.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim objfrom As OBJForm
        objfrom = obj
        Me.m_Action = objfrom.m_Action
        Me.m_actionType = objfrom.m_actionType
        Me.m_to = objfrom.m_to
        Me.m_from = objfrom.m_from
        Me.m_subject = objfrom.m_subject
        Me.m_urlback = objfrom.m_urlback
        Me.m_SerialSecurity = objfrom.m_SerialSecurity
        Me.m_EmailSecurity = objfrom.m_EmailSecurity
    End Sub

    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        ' New forms default to 48 by 48, the area in which Draw centres the icon.
        w = 48
        h = 48
    End Sub

    ' retourne si l'objet a des liens (1) quand on le duplique par exemple
    Public Overrides Function WantLink() As Integer
        WantLink = 0
    End Function

    ''' <summary>
    ''' The form also declines the default visual and control-bar actions below.
    ''' </summary>
    Public Overrides Function WantDefaultMouseEvents() As Boolean
        WantDefaultMouseEvents = False
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        WantDefaultVisualActions = False
    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean
        WantDefaultControlBarActions = False
    End Function
    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        ' Only moving is allowed: no edge is anchored and proportional resizing is not forced.
        bMove = True
        bForceProportional = False
        bLeft = False
        bTop = False
        bRight = False
        bBottom = False
    End Sub

	Public Overrides Sub SetTabPosition(ByVal tab As Object)
		' tab is late-bound; of the flags passed, only the last is True.
		tab.InitTP(m_objectwrp, False, False, False, False, _
				   False, False, False, False, True)
		tab.Visible = True
	End Sub
End Class
