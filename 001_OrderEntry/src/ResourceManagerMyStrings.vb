' Supplies the MyStrings texts as Friend Shared read-only properties of one class, each getter
' returning a fixed string literal equal to the property's name, so callers need no instance and
' no resource lookup. Nothing is cached or loaded: a call has no side effect and cannot fail.
' Names that read like characters, file parts or flags still return words, which matters wherever
' a text is joined, parsed or compared, as the member comments show.
Namespace Resources

    ''' <summary>
    ''' The program's string resources of its MyStrings table, which the forms read through
    ''' ResourceManagerMyStrings. Their .resx file is not in the source, so each text is a placeholder
    ''' made from its own name, the same on every call; a key written and read through one member
    ''' still meets. Only the resources that the program uses are here.
    ''' </summary>
    Friend NotInheritable Class ResourceManagerMyStrings

        ''' <summary>
        ''' A window titled with it reads "ApplicationTitle".
        ''' </summary>
        Friend Shared ReadOnly Property ApplicationTitle() As String
            Get
                Return "ApplicationTitle"
            End Get
        End Property

        ''' <summary>
        ''' The text equals the name of the appSettings section of .NET configuration files.
        ''' </summary>
        Friend Shared ReadOnly Property appSettings() As String
            Get
                Return "appSettings"
            End Get
        End Property

        ''' <summary>
        ''' The text holds no period, so as a file name it names "backgrounddotpng" with no
        ''' extension.
        ''' </summary>
        Friend Shared ReadOnly Property backgrounddotpng() As String
            Get
                Return "backgrounddotpng"
            End Get
        End Property

        ''' <summary>
        ''' Returns the nine letters "backslash", not a path separator: "dir" &amp; backslash &amp;
        ''' "file" gives "dirbackslashfile".
        ''' </summary>
        Friend Shared ReadOnly Property backslash() As String
            Get
                Return "backslash"
            End Get
        End Property

        Friend Shared ReadOnly Property BoltPlus() As String
            Get
                Return "BoltPlus"
            End Get
        End Property

        Friend Shared ReadOnly Property BOSURFRESID() As String
            Get
                Return "BOSURFRESID"
            End Get
        End Property

        Friend Shared ReadOnly Property BuySell() As String
            Get
                Return "BuySell"
            End Get
        End Property

        Friend Shared ReadOnly Property cannotfindthefile() As String
            Get
                Return "cannotfindthefile"
            End Get
        End Property

        ''' <summary>
        ''' Returns one fixed text, so it carries no customer id; any id shown must be joined to it
        ''' by the caller.
        ''' </summary>
        Friend Shared ReadOnly Property CustomerIdGenerationSuccessfully() As String
            Get
                Return "CustomerIdGenerationSuccessfully"
            End Get
        End Property

        Friend Shared ReadOnly Property DealerOnlyPurchaseOption() As String
            Get
                Return "DealerOnlyPurchaseOption"
            End Get
        End Property

        ''' <summary>
        ''' Joined as "logo" &amp; dot &amp; png, it gives "logodotpng", since both members return
        ''' words.
        ''' </summary>
        Friend Shared ReadOnly Property dot() As String
            Get
                Return "dot"
            End Get
        End Property

        Friend Shared ReadOnly Property EmailId() As String
            Get
                Return "EmailId"
            End Get
        End Property

        ''' <summary>
        ''' Shown to the user, it displays the text "EnterValidEmailId" itself.
        ''' </summary>
        Friend Shared ReadOnly Property EnterValidEmailId() As String
            Get
                Return "EnterValidEmailId"
            End Get
        End Property

        Friend Shared ReadOnly Property EnterValidMobileNo() As String
            Get
                Return "EnterValidMobileNo"
            End Get
        End Property

        Friend Shared ReadOnly Property ESCG() As String
            Get
                Return "ESCG"
            End Get
        End Property

        Friend Shared ReadOnly Property ExcClientType() As String
            Get
                Return "ExcClientType"
            End Get
        End Property

        Friend Shared ReadOnly Property FastTrade() As String
            Get
                Return "FastTrade"
            End Get
        End Property

        Friend Shared ReadOnly Property FocusMWfrmBks() As String
            Get
                Return "FocusMWfrmBks"
            End Get
        End Property

        Friend Shared ReadOnly Property frmListNetPosition() As String
            Get
                Return "frmListNetPosition"
            End Get
        End Property

        ''' <summary>
        ''' Returns "hypenString" as spelled; "A" &amp; hypenString &amp; "B" gives "AhypenStringB".
        ''' </summary>
        Friend Shared ReadOnly Property hypenString() As String
            Get
                Return "hypenString"
            End Get
        End Property

        ''' <summary>
        ''' Not a Boolean text: Boolean.TryParse on it returns False, and CBool on it throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Shared ReadOnly Property iSDEMOVersion() As String
            Get
                Return "iSDEMOVersion"
            End Get
        End Property

        ''' <summary>
        ''' This member, Keyboard_Layout and KeyboardId return three different texts, so a value
        ''' stored under one is not found under another.
        ''' </summary>
        Friend Shared ReadOnly Property KeybBoardLayputString() As String
            Get
                Return "KeybBoardLayputString"
            End Get
        End Property

        Friend Shared ReadOnly Property Keyboard_Layout() As String
            Get
                Return "Keyboard_Layout"
            End Get
        End Property

        Friend Shared ReadOnly Property KeyboardId() As String
            Get
                Return "KeyboardId"
            End Get
        End Property

        Friend Shared ReadOnly Property LoginFormname() As String
            Get
                Return "LoginFormname"
            End Get
        End Property

        Friend Shared ReadOnly Property logo_path_not_found() As String
            Get
                Return "logo_path_not_found"
            End Get
        End Property

        ''' <summary>
        ''' A server reply matches it only when the reply is exactly "logOutSuccessCode"; under the
        ''' default Option Compare Binary the case must match too.
        ''' </summary>
        Friend Shared ReadOnly Property logOutSuccessCode() As String
            Get
                Return "logOutSuccessCode"
            End Get
        End Property

        Friend Shared ReadOnly Property MicrosoftSansSerifFont() As String
            Get
                Return "MicrosoftSansSerifFont"
            End Get
        End Property

        Friend Shared ReadOnly Property MobileNumber() As String
            Get
                Return "MobileNumber"
            End Get
        End Property

        Friend Shared ReadOnly Property MQ() As String
            Get
                Return "MQ"
            End Get
        End Property

        Friend Shared ReadOnly Property MSSansSerifFont() As String
            Get
                Return "MSSansSerifFont"
            End Get
        End Property

        ''' <summary>
        ''' Holds no digits, so Integer.TryParse on it returns False and Integer.Parse throws
        ''' FormatException.
        ''' </summary>
        Friend Shared ReadOnly Property MyImageSize() As String
            Get
                Return "MyImageSize"
            End Get
        End Property

        Friend Shared ReadOnly Property MyLoadErrorTitle() As String
            Get
                Return "MyLoadErrorTitle"
            End Get
        End Property

        ''' <summary>
        ''' Inside this class an unqualified OrderMode means this property, so the
        ''' OrderEntry.OrderMode enum must be named in full here.
        ''' </summary>
        Friend Shared ReadOnly Property OrderMode() As String
            Get
                Return "OrderMode"
            End Get
        End Property

        Friend Shared ReadOnly Property OrderType() As String
            Get
                Return "OrderType"
            End Get
        End Property

        ''' <summary>
        ''' "10" &amp; percentagestring gives "10percentagestring"; no percent sign is added.
        ''' </summary>
        Friend Shared ReadOnly Property percentagestring() As String
            Get
                Return "percentagestring"
            End Get
        End Property

        ''' <summary>
        ''' Keeps its underscores: it returns "Please_enter_Mobile_Number", not a spaced sentence.
        ''' </summary>
        Friend Shared ReadOnly Property Please_enter_Mobile_Number() As String
            Get
                Return "Please_enter_Mobile_Number"
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseEnter2FACustomerID() As String
            Get
                Return "PleaseEnter2FACustomerID"
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseEnter2FAEmailID() As String
            Get
                Return "PleaseEnter2FAEmailID"
            End Get
        End Property

        ''' <summary>
        ''' Holds no sign or digit: Val on it gives 0, and CDec on it throws InvalidCastException.
        ''' </summary>
        Friend Shared ReadOnly Property plusstring() As String
            Get
                Return "plusstring"
            End Get
        End Property

        ''' <summary>
        ''' Returns "png" with no period, so a file name built as name &amp; png lacks the separator
        ''' unless one is added.
        ''' </summary>
        Friend Shared ReadOnly Property png() As String
            Get
                Return "png"
            End Get
        End Property

        Friend Shared ReadOnly Property pnglogo() As String
            Get
                Return "pnglogo"
            End Get
        End Property

        Friend Shared ReadOnly Property Price() As String
            Get
                Return "Price"
            End Get
        End Property

        Friend Shared ReadOnly Property ProductType() As String
            Get
                Return "ProductType"
            End Get
        End Property

        Friend Shared ReadOnly Property Quantity() As String
            Get
                Return "Quantity"
            End Get
        End Property

        ''' <summary>
        ''' The text has no regular-expression metacharacters, so as a Regex pattern it matches only
        ''' inputs containing the letters "Regex2FA".
        ''' </summary>
        Friend Shared ReadOnly Property Regex2FA() As String
            Get
                Return "Regex2FA"
            End Get
        End Property

        Friend Shared ReadOnly Property ScripCode() As String
            Get
                Return "ScripCode"
            End Get
        End Property

        Friend Shared ReadOnly Property scripName() As String
            Get
                Return "scripName"
            End Get
        End Property

        ''' <summary>
        ''' Differs from cannotfindthefile by its prefix, so the two texts never compare equal.
        ''' </summary>
        Friend Shared ReadOnly Property systemcannotfindthefile() As String
            Get
                Return "systemcannotfindthefile"
            End Get
        End Property

        Friend Shared ReadOnly Property Token() As String
            Get
                Return "Token"
            End Get
        End Property

        Friend Shared ReadOnly Property TwoFAUpdateMobileNo() As String
            Get
                Return "TwoFAUpdateMobileNo"
            End Get
        End Property

        ''' <summary>
        ''' Returns the word "underscore"; "a" &amp; underscore &amp; "b" gives "aunderscoreb".
        ''' </summary>
        Friend Shared ReadOnly Property underscore() As String
            Get
                Return "underscore"
            End Get
        End Property

        Friend Shared ReadOnly Property UploadOpeningPosition() As String
            Get
                Return "UploadOpeningPosition"
            End Get
        End Property

        ''' <summary>
        ''' Returns "UserID", which differs from the "uservalue" text of uservalue, so keys read
        ''' through the two do not meet.
        ''' </summary>
        Friend Shared ReadOnly Property UserID() As String
            Get
                Return "UserID"
            End Get
        End Property

        Friend Shared ReadOnly Property uservalue() As String
            Get
                Return "uservalue"
            End Get
        End Property

        Friend Shared ReadOnly Property VirtualKB() As String
            Get
                Return "VirtualKB"
            End Get
        End Property

        Friend Shared ReadOnly Property web() As String
            Get
                Return "web"
            End Get
        End Property

        ''' <summary>
        ''' Compared with an exception's Message, it matches only a message of exactly
        ''' "youdonthavefilecall".
        ''' </summary>
        Friend Shared ReadOnly Property youdonthavefilecall() As String
            Get
                Return "youdonthavefilecall"
            End Get
        End Property

    End Class

End Namespace
