' Three classes under My.Resources supply the texts of the list and configuration screens. None of
' them holds state or reads anything at run time: each member returns a fixed string literal that
' spells its own name, so ControlNames.btnAdd yields "btnAdd" and
' Resource_UserConfig.TEXT_BTNADD() yields "TEXT_BTNADD". ControlNames and Strings expose shared
' read-only properties, while Resource_UserConfig exposes shared parameterless functions, which VB
' lets callers invoke with or without parentheses. Members for the same idea in different classes
' return different strings, as btnAdd, CTRL_BTNADD and Add show, so a text from one class never
' equals a text from another.
Namespace My.Resources

    ''' <summary>
    ''' Texts and pictures of the screens. The resource file is missing, so each text is a
    ''' placeholder made from its own name (a picture's too: it is the key the designer looks up).
    ''' </summary>
    Friend NotInheritable Class ControlNames
        ''' <summary>
        ''' The literal is written apart from the property name, so renaming the property does not
        ''' change the text it returns; keep both in step when a control is renamed.
        ''' </summary>
        Friend Shared ReadOnly Property btnAdd As String
            Get
                Return "btnAdd"
            End Get
        End Property
        Friend Shared ReadOnly Property btnCancel As String
            Get
                Return "btnCancel"
            End Get
        End Property
        Friend Shared ReadOnly Property btnClose As String
            Get
                Return "btnClose"
            End Get
        End Property
        Friend Shared ReadOnly Property btnEdit As String
            Get
                Return "btnEdit"
            End Get
        End Property
        Friend Shared ReadOnly Property btnRefresh As String
            Get
                Return "btnRefresh"
            End Get
        End Property
        ''' <summary>
        ''' ctlUserLicence is a prefix of ctlUserLicenceSearchControl, so a test such as
        ''' "ctlUserLicenceSearchControl".StartsWith(ctlUserLicence) is True, while an exact
        ''' comparison tells the two apart.
        ''' </summary>
        Friend Shared ReadOnly Property ctlLoginControl As String
            Get
                Return "ctlLoginControl"
            End Get
        End Property
        Friend Shared ReadOnly Property ctlUserLicence As String
            Get
                Return "ctlUserLicence"
            End Get
        End Property
        Friend Shared ReadOnly Property ctlUserLicenceSearchControl As String
            Get
                Return "ctlUserLicenceSearchControl"
            End Get
        End Property
        Friend Shared ReadOnly Property grpSearch As String
            Get
                Return "grpSearch"
            End Get
        End Property
        Friend Shared ReadOnly Property lblLoginId As String
            Get
                Return "lblLoginId"
            End Get
        End Property
        Friend Shared ReadOnly Property lstListView As String
            Get
                Return "lstListView"
            End Get
        End Property
        Friend Shared ReadOnly Property pnlLeft As String
            Get
                Return "pnlLeft"
            End Get
        End Property
        Friend Shared ReadOnly Property pnlLogin As String
            Get
                Return "pnlLogin"
            End Get
        End Property
        Friend Shared ReadOnly Property pnlMain As String
            Get
                Return "pnlMain"
            End Get
        End Property
        Friend Shared ReadOnly Property pnlSearchUserControl As String
            Get
                Return "pnlSearchUserControl"
            End Get
        End Property
        Friend Shared ReadOnly Property pnlUserControl As String
            Get
                Return "pnlUserControl"
            End Get
        End Property
        Friend Shared ReadOnly Property radSearchByExMkt As String
            Get
                Return "radSearchByExMkt"
            End Get
        End Property
        Friend Shared ReadOnly Property radSearchByUser As String
            Get
                Return "radSearchByUser"
            End Get
        End Property
        ''' <summary>
        ''' Like every other member in these classes, this returns a non-empty literal, so callers
        ''' never receive Nothing or String.Empty from here.
        ''' </summary>
        Friend Shared ReadOnly Property uctlListEMS As String
            Get
                Return "uctlListEMS"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Texts and pictures of the screens. The resource file is missing, so each text is a
    ''' placeholder made from its own name (a picture's too: it is the key the designer looks up).
    ''' </summary>
    Friend NotInheritable Class Resource_UserConfig
        ''' <summary>
        ''' Each call only returns a constant literal, and .NET interns string literals, so repeated
        ''' calls give the same string and do no lookup.
        ''' </summary>
        Friend Shared Function CTRL_BACKOFFICEID() As String
            Return "CTRL_BACKOFFICEID"
        End Function
        Friend Shared Function CTRL_BTNADD() As String
            Return "CTRL_BTNADD"
        End Function
        Friend Shared Function CTRL_BTNCLOSE() As String
            Return "CTRL_BTNCLOSE"
        End Function
        Friend Shared Function CTRL_BTNDELETE() As String
            Return "CTRL_BTNDELETE"
        End Function
        Friend Shared Function CTRL_BTNEDIT() As String
            Return "CTRL_BTNEDIT"
        End Function
        Friend Shared Function CTRL_BTNFIND() As String
            Return "CTRL_BTNFIND"
        End Function
        Friend Shared Function CTRL_CMPLABEL1() As String
            Return "CTRL_CMPLABEL1"
        End Function
        Friend Shared Function CTRL_CMPLABEL2() As String
            Return "CTRL_CMPLABEL2"
        End Function
        ''' <summary>
        ''' CTRL_INHERITEDLIST and CTRL_LISTUSERCONFIGURATION return their own names, which do not
        ''' match the ControlNames values such as lstListView.
        ''' </summary>
        Friend Shared Function CTRL_INHERITEDLIST() As String
            Return "CTRL_INHERITEDLIST"
        End Function
        Friend Shared Function CTRL_LISTUSERCONFIGURATION() As String
            Return "CTRL_LISTUSERCONFIGURATION"
        End Function
        Friend Shared Function CTRL_PNLSEARCH() As String
            Return "CTRL_PNLSEARCH"
        End Function
        Friend Shared Function CTRL_TXTPROFILENAME() As String
            Return "CTRL_TXTPROFILENAME"
        End Function
        ''' <summary>
        ''' DEFAULT_TEXT returns "DEFAULT_TEXT", a non-empty value, so a check for an empty default
        ''' text is never True for it.
        ''' </summary>
        Friend Shared Function DEFAULT_TEXT() As String
            Return "DEFAULT_TEXT"
        End Function
        ''' <summary>
        ''' FONT_NAME here returns "FONT_NAME". That is not the family named by Define.FONT_NAME
        ''' ("Microsoft Sans Serif") or by Strings.Tahoma ("Tahoma"): the same member name in
        ''' another class gives a different string.
        ''' </summary>
        Friend Shared Function FONT_NAME() As String
            Return "FONT_NAME"
        End Function
        ''' <summary>
        ''' The IMAGE_ functions return a String, not an Image, so a caller must resolve the picture
        ''' from that key itself.
        ''' </summary>
        Friend Shared Function IMAGE_BTNADD() As String
            Return "IMAGE_BTNADD"
        End Function
        Friend Shared Function IMAGE_BTNCLOSE() As String
            Return "IMAGE_BTNCLOSE"
        End Function
        Friend Shared Function IMAGE_BTNDELETE() As String
            Return "IMAGE_BTNDELETE"
        End Function
        Friend Shared Function IMAGE_BTNEDIT() As String
            Return "IMAGE_BTNEDIT"
        End Function
        Friend Shared Function IMAGE_BTNFIND() As String
            Return "IMAGE_BTNFIND"
        End Function
        ''' <summary>
        ''' LABEL_CMPLABEL1_TEXT and LABEL_CMPLABEL2_TEXT pair with CTRL_CMPLABEL1 and
        ''' CTRL_CMPLABEL2 by name only; no function here calls or refers to another.
        ''' </summary>
        Friend Shared Function LABEL_CMPLABEL1_TEXT() As String
            Return "LABEL_CMPLABEL1_TEXT"
        End Function
        Friend Shared Function LABEL_CMPLABEL2_TEXT() As String
            Return "LABEL_CMPLABEL2_TEXT"
        End Function
        ''' <summary>
        ''' A message box given MESSAGE_CONFIRM_DELETE() shows the words MESSAGE_CONFIRM_DELETE. The
        ''' MESSAGE_ texts contain no braces, so String.Format leaves them unchanged.
        ''' </summary>
        Friend Shared Function MESSAGE_CONFIRM_DELETE() As String
            Return "MESSAGE_CONFIRM_DELETE"
        End Function
        Friend Shared Function MESSAGE_SELECTIONS_TO_EDIT() As String
            Return "MESSAGE_SELECTIONS_TO_EDIT"
        End Function
        Friend Shared Function MESSAGE_SELECT_TO_DELETE() As String
            Return "MESSAGE_SELECT_TO_DELETE"
        End Function
        ''' <summary>
        ''' TEXT_BTNADD through TEXT_BTNFIND pair with the CTRL_BTN and IMAGE_BTN functions of the
        ''' same suffix; each set covers the same five buttons: ADD, CLOSE, DELETE, EDIT and FIND.
        ''' </summary>
        Friend Shared Function TEXT_BTNADD() As String
            Return "TEXT_BTNADD"
        End Function
        Friend Shared Function TEXT_BTNCLOSE() As String
            Return "TEXT_BTNCLOSE"
        End Function
        Friend Shared Function TEXT_BTNDELETE() As String
            Return "TEXT_BTNDELETE"
        End Function
        Friend Shared Function TEXT_BTNEDIT() As String
            Return "TEXT_BTNEDIT"
        End Function
        Friend Shared Function TEXT_BTNFIND() As String
            Return "TEXT_BTNFIND"
        End Function
    End Class

    ''' <summary>
    ''' Texts and pictures of the screens. The resource file is missing, so each text is a
    ''' placeholder made from its own name (a picture's too: it is the key the designer looks up).
    ''' </summary>
    Friend NotInheritable Class Strings
        ''' <summary>
        ''' Unlike ControlNames, these values carry no control prefix, so Strings.Close is "Close"
        ''' while ControlNames.btnClose is "btnClose".
        ''' </summary>
        Friend Shared ReadOnly Property Add As String
            Get
                Return "Add"
            End Get
        End Property
        Friend Shared ReadOnly Property Clear As String
            Get
                Return "Clear"
            End Get
        End Property
        Friend Shared ReadOnly Property Close As String
            Get
                Return "Close"
            End Get
        End Property
        Friend Shared ReadOnly Property Edit As String
            Get
                Return "Edit"
            End Get
        End Property
        Friend Shared ReadOnly Property LoginIDLabel As String
            Get
                Return "LoginIDLabel"
            End Get
        End Property
        Friend Shared ReadOnly Property Refresh As String
            Get
                Return "Refresh"
            End Get
        End Property
        Friend Shared ReadOnly Property SearchByExMktLabel As String
            Get
                Return "SearchByExMktLabel"
            End Get
        End Property
        Friend Shared ReadOnly Property SearchByUserLabel As String
            Get
                Return "SearchByUserLabel"
            End Get
        End Property
        ''' <summary>
        ''' Tahoma is the only value in these classes that is a real font family name; it equals
        ''' DesignerTexts.FONT_TAHOMA.
        ''' </summary>
        Friend Shared ReadOnly Property Tahoma As String
            Get
                Return "Tahoma"
            End Get
        End Property
        ''' <summary>
        ''' ToolBar, like every member here, reads no resource, culture or setting, so its text
        ''' stays the same under any UI language.
        ''' </summary>
        Friend Shared ReadOnly Property ToolBar As String
            Get
                Return "ToolBar"
            End Get
        End Property
    End Class

End Namespace
