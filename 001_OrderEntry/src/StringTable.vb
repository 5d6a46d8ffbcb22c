' Serves the program's fixed texts through shared, parameterless functions with no fields, so
' nothing is stored between calls and the functions can be called in any order and from any
' thread. The members fall into prefix groups: configuration keys (CfgKey*) with matching error
' keys (Err*Key) and defaults (Default*), control names and captions, column and report keys, log
' and message parts, server address parts and thread names. Each function returns a string literal
' spelled exactly as its own name. Because member names are unique within a class, no two members
' here return the same text, and the nested class fn adds three more.
Namespace Constants

    ''' <summary>
    ''' The program's fixed texts that the login, main window and list screens read by name. The
    ''' table's texts are not in the source, so each member returns a placeholder made from its
    ''' own name, the same on every call: a key written and read through one member still meets.
    ''' </summary>
    Friend NotInheritable Class StringTable

        ''' <summary>
        ''' The result is a compile-time literal, and the CLR interns literals, so two calls return
        ''' the same instance: both = and Object.ReferenceEquals report a match.
        ''' </summary>
        Public Shared Function AccountDetailsName() As String
            Return "AccountDetailsName"
        End Function

        ''' <summary>
        ''' A prefix test against this value, such as StartsWith(AdminPrefixCode()), matches only
        ''' texts that begin with all 15 characters "AdminPrefixCode". Any shorter text can never
        ''' match.
        ''' </summary>
        Public Shared Function AdminPrefixCode() As String
            Return "AdminPrefixCode"
        End Function

        Public Shared Function AppSettingsSection() As String
            Return "AppSettingsSection"
        End Function

        ''' <summary>
        ''' The text holds only letters and no digits or dots, so Version.TryParse on it returns
        ''' False.
        ''' </summary>
        Public Shared Function AppVersion() As String
            Return "AppVersion"
        End Function

        ''' <summary>
        ''' The text ends in upper-case "OTP". Under Option Compare Binary, the VB default,
        ''' comparing it with "AuthModeOtp" gives False.
        ''' </summary>
        Public Shared Function AuthModeOTP() As String
            Return "AuthModeOTP"
        End Function

        ''' <summary>
        ''' Pairs with TopCode. The two texts differ, so one code compared against both matches at
        ''' most one of them.
        ''' </summary>
        Public Shared Function BottomCode() As String
            Return "BottomCode"
        End Function

        Public Shared Function CancelledText() As String
            Return "CancelledText"
        End Function

        ''' <summary>
        ''' The Cert* parts are separate literals with no spaces. Joining CertMessagePrefix() &amp;
        ''' 5 &amp; CertDaysSuffix() yields "CertMessagePrefix5CertDaysSuffix", so any spacing must
        ''' come from the caller.
        ''' </summary>
        Public Shared Function CertDaysSuffix() As String
            Return "CertDaysSuffix"
        End Function

        ''' <summary>
        ''' Contains or IndexOf finds this marker only where its whole 17-character text appears. It
        ''' shares the start "CertExpired" with CertExpiredSuffix and CertExpiredText but equals
        ''' neither.
        ''' </summary>
        Public Shared Function CertExpiredMarker() As String
            Return "CertExpiredMarker"
        End Function

        Public Shared Function CertExpiredSuffix() As String
            Return "CertExpiredSuffix"
        End Function

        Public Shared Function CertExpiredText() As String
            Return "CertExpiredText"
        End Function

        ''' <summary>
        ''' Differs from CertExpiredSuffix after the first ten letters ("CertExpiri"), so the
        ''' expiring and expired suffixes never compare equal.
        ''' </summary>
        Public Shared Function CertExpiringSuffix() As String
            Return "CertExpiringSuffix"
        End Function

        Public Shared Function CertExpiringText() As String
            Return "CertExpiringText"
        End Function

        Public Shared Function CertExpiryTitle() As String
            Return "CertExpiryTitle"
        End Function

        Public Shared Function CertMessagePrefix() As String
            Return "CertMessagePrefix"
        End Function

        ''' <summary>
        ''' This begins the CfgKey* group. Each key differs from its Err*Key partner, for example
        ''' "CfgKeyAutoArrange" against "ErrAutoArrangeKey", so an error entry and a setting stored
        ''' under these two texts never overwrite each other.
        ''' </summary>
        Public Shared Function CfgKeyAutoArrange() As String
            Return "CfgKeyAutoArrange"
        End Function

        Public Shared Function CfgKeyCustomDataPath() As String
            Return "CfgKeyCustomDataPath"
        End Function

        Public Shared Function CfgKeyDataPath() As String
            Return "CfgKeyDataPath"
        End Function

        Public Shared Function CfgKeyDebugLog() As String
            Return "CfgKeyDebugLog"
        End Function

        Public Shared Function CfgKeyEncryption() As String
            Return "CfgKeyEncryption"
        End Function

        Public Shared Function CfgKeyFlashOnTrade() As String
            Return "CfgKeyFlashOnTrade"
        End Function

        Public Shared Function CfgKeyHideMarketDepth() As String
            Return "CfgKeyHideMarketDepth"
        End Function

        Public Shared Function CfgKeyMaxRetries() As String
            Return "CfgKeyMaxRetries"
        End Function

        Public Shared Function CfgKeyMultiLeg() As String
            Return "CfgKeyMultiLeg"
        End Function

        Public Shared Function CfgKeyRefreshInterval() As String
            Return "CfgKeyRefreshInterval"
        End Function

        ''' <summary>
        ''' CfgKeyRequestTimeout and CfgKeySocketTimeout are distinct texts, so the two timeouts are
        ''' stored under separate keys.
        ''' </summary>
        Public Shared Function CfgKeyRequestTimeout() As String
            Return "CfgKeyRequestTimeout"
        End Function

        Public Shared Function CfgKeySaveTransactionPassword() As String
            Return "CfgKeySaveTransactionPassword"
        End Function

        Public Shared Function CfgKeyServerAddress() As String
            Return "CfgKeyServerAddress"
        End Function

        Public Shared Function CfgKeyShowConfirm() As String
            Return "CfgKeyShowConfirm"
        End Function

        Public Shared Function CfgKeySocketTimeout() As String
            Return "CfgKeySocketTimeout"
        End Function

        Public Shared Function CfgKeyStartupMode() As String
            Return "CfgKeyStartupMode"
        End Function

        Public Shared Function CfgKeyTwoFactor() As String
            Return "CfgKeyTwoFactor"
        End Function

        Public Shared Function ClientMappingFileSuffix() As String
            Return "ClientMappingFileSuffix"
        End Function

        ''' <summary>
        ''' As column names, the five Col* texts are all distinct, so each key reaches at most one
        ''' column.
        ''' </summary>
        Public Shared Function ColClientCode() As String
            Return "ColClientCode"
        End Function

        Public Shared Function ColClientName() As String
            Return "ColClientName"
        End Function

        Public Shared Function ColExchange() As String
            Return "ColExchange"
        End Function

        Public Shared Function ColMarket() As String
            Return "ColMarket"
        End Function

        Public Shared Function ColSegment() As String
            Return "ColSegment"
        End Function

        ''' <summary>
        ''' The separator is the whole nine-character text, not a single character. For example,
        ''' "aCommaTextb".Split({CommaText()}, StringSplitOptions.None) gives "a" and "b".
        ''' </summary>
        Public Shared Function CommaText() As String
            Return "CommaText"
        End Function

        Public Shared Function ConnectionLabelName() As String
            Return "ConnectionLabelName"
        End Function

        ''' <summary>
        ''' The Db* members come in source/target pairs (Indices, Master, Scrip). In each pair the
        ''' texts differ, so a source and its target never name the same item.
        ''' </summary>
        Public Shared Function DbIndicesSource() As String
            Return "DbIndicesSource"
        End Function

        Public Shared Function DbIndicesTarget() As String
            Return "DbIndicesTarget"
        End Function

        Public Shared Function DbMasterSource() As String
            Return "DbMasterSource"
        End Function

        Public Shared Function DbMasterTarget() As String
            Return "DbMasterTarget"
        End Function

        Public Shared Function DbScripSource() As String
            Return "DbScripSource"
        End Function

        Public Shared Function DbScripTarget() As String
            Return "DbScripTarget"
        End Function

        ''' <summary>
        ''' The Default* values are letter-only texts, each different from the key it serves. For
        ''' example, DefaultMaxRetries() is "DefaultMaxRetries" while the key is "CfgKeyMaxRetries".
        ''' </summary>
        Public Shared Function DefaultMaxRetries() As String
            Return "DefaultMaxRetries"
        End Function

        Public Shared Function DefaultRequestTimeout() As String
            Return "DefaultRequestTimeout"
        End Function

        Public Shared Function DefaultSelectionId() As String
            Return "DefaultSelectionId"
        End Function

        Public Shared Function DefaultShowConfirm() As String
            Return "DefaultShowConfirm"
        End Function

        Public Shared Function DefaultTransactionPassword() As String
            Return "DefaultTransactionPassword"
        End Function

        ''' <summary>
        ''' Button members come in Name/Text pairs, and the two texts of a pair differ, so a lookup
        ''' by control Name needs the *Name member, not the *Text caption.
        ''' </summary>
        Public Shared Function DeleteButtonName() As String
            Return "DeleteButtonName"
        End Function

        Public Shared Function DeleteButtonText() As String
            Return "DeleteButtonText"
        End Function

        Public Shared Function DmaText() As String
            Return "DmaText"
        End Function

        Public Shared Function DownButtonName() As String
            Return "DownButtonName"
        End Function

        Public Shared Function DownButtonText() As String
            Return "DownButtonText"
        End Function

        ''' <summary>
        ''' EmptyText, EmptyValue and NullText are all non-empty, so String.IsNullOrEmpty returns
        ''' False for each of them.
        ''' </summary>
        Public Shared Function EmptyText() As String
            Return "EmptyText"
        End Function

        Public Shared Function EmptyValue() As String
            Return "EmptyValue"
        End Function

        Public Shared Function EquityMarketName() As String
            Return "EquityMarketName"
        End Function

        ''' <summary>
        ''' This begins the Err*Key group, with one member for each CfgKey* member. Their texts end
        ''' in "Key", so they sort and compare apart from the CfgKey* texts.
        ''' </summary>
        Public Shared Function ErrAutoArrangeKey() As String
            Return "ErrAutoArrangeKey"
        End Function

        Public Shared Function ErrCustomDataPathKey() As String
            Return "ErrCustomDataPathKey"
        End Function

        Public Shared Function ErrDataPathKey() As String
            Return "ErrDataPathKey"
        End Function

        Public Shared Function ErrDebugLogKey() As String
            Return "ErrDebugLogKey"
        End Function

        Public Shared Function ErrEncryptionKey() As String
            Return "ErrEncryptionKey"
        End Function

        Public Shared Function ErrFlashOnTradeKey() As String
            Return "ErrFlashOnTradeKey"
        End Function

        Public Shared Function ErrHideMarketDepthKey() As String
            Return "ErrHideMarketDepthKey"
        End Function

        Public Shared Function ErrMaxRetriesKey() As String
            Return "ErrMaxRetriesKey"
        End Function

        Public Shared Function ErrMultiLegKey() As String
            Return "ErrMultiLegKey"
        End Function

        Public Shared Function ErrRefreshIntervalKey() As String
            Return "ErrRefreshIntervalKey"
        End Function

        Public Shared Function ErrRequestTimeoutKey() As String
            Return "ErrRequestTimeoutKey"
        End Function

        Public Shared Function ErrServerAddressKey() As String
            Return "ErrServerAddressKey"
        End Function

        Public Shared Function ErrShowConfirmKey() As String
            Return "ErrShowConfirmKey"
        End Function

        Public Shared Function ErrStartupModeKey() As String
            Return "ErrStartupModeKey"
        End Function

        Public Shared Function ErrTwoFactorKey() As String
            Return "ErrTwoFactorKey"
        End Function

        Public Shared Function ExchangeCheckboxName() As String
            Return "ExchangeCheckboxName"
        End Function

        Public Shared Function ExchangeCheckboxText() As String
            Return "ExchangeCheckboxText"
        End Function

        Public Shared Function ExchangeComboCheckboxName() As String
            Return "ExchangeComboCheckboxName"
        End Function

        Public Shared Function ExchangeComboCheckboxText() As String
            Return "ExchangeComboCheckboxText"
        End Function

        ''' <summary>
        ''' FalseText and TrueText are distinct, non-empty texts, and neither equals
        ''' Boolean.FalseString or Boolean.TrueString.
        ''' </summary>
        Public Shared Function FalseText() As String
            Return "FalseText"
        End Function

        Public Shared Function FontName() As String
            Return "FontName"
        End Function

        Public Shared Function ForceUpdateCode() As String
            Return "ForceUpdateCode"
        End Function

        Public Shared Function FormHeaderLabelName() As String
            Return "FormHeaderLabelName"
        End Function

        Public Shared Function FormHeaderLabelText() As String
            Return "FormHeaderLabelText"
        End Function

        Public Shared Function FormName() As String
            Return "FormName"
        End Function

        Public Shared Function FormTitle() As String
            Return "FormTitle"
        End Function

        Public Shared Function HeaderPanelName() As String
            Return "HeaderPanelName"
        End Function

        ''' <summary>
        ''' "HttpsPrefix" does not start with "HttpPrefix" (they split at the fifth character, 's'
        ''' against 'P'), so a StartsWith test for one never also matches text beginning with the
        ''' other.
        ''' </summary>
        Public Shared Function HttpPrefix() As String
            Return "HttpPrefix"
        End Function

        Public Shared Function HttpsPrefix() As String
            Return "HttpsPrefix"
        End Function

        ''' <summary>
        ''' HttpThreadName, ProgressThreadName and ServerThreadName are distinct, so threads given
        ''' these names can be told apart. Thread.Name can be set only once per thread.
        ''' </summary>
        Public Shared Function HttpThreadName() As String
            Return "HttpThreadName"
        End Function

        ''' <summary>
        ''' Neither separator contains the other's text, so splitting on one never cuts inside the
        ''' other.
        ''' </summary>
        Public Shared Function InfoGroupSeparator() As String
            Return "InfoGroupSeparator"
        End Function

        Public Shared Function InfoSeparator() As String
            Return "InfoSeparator"
        End Function

        Public Shared Function InsertButtonName() As String
            Return "InsertButtonName"
        End Function

        Public Shared Function InsertButtonText() As String
            Return "InsertButtonText"
        End Function

        ''' <summary>
        ''' "KeyNetPositionTradeWise" begins with the whole of "KeyNetPosition", so a StartsWith or
        ''' Contains test for KeyNetPosition also matches the trade-wise key; only exact equality
        ''' tells the two apart.
        ''' </summary>
        Public Shared Function KeyNetPosition() As String
            Return "KeyNetPosition"
        End Function

        Public Shared Function KeyNetPositionTradeWise() As String
            Return "KeyNetPositionTradeWise"
        End Function

        Public Shared Function KeyOrders() As String
            Return "KeyOrders"
        End Function

        Public Shared Function KeyTrades() As String
            Return "KeyTrades"
        End Function

        ''' <summary>
        ''' KraCodeA and KraCodeR differ only in their last character, so a code compared against
        ''' both matches at most one.
        ''' </summary>
        Public Shared Function KraCodeA() As String
            Return "KraCodeA"
        End Function

        Public Shared Function KraCodeR() As String
            Return "KraCodeR"
        End Function

        Public Shared Function KraOtherText() As String
            Return "KraOtherText"
        End Function

        Public Shared Function KraPendingText() As String
            Return "KraPendingText"
        End Function

        Public Shared Function KraTopText() As String
            Return "KraTopText"
        End Function

        ''' <summary>
        ''' Label2Name, Label3Name and Label7Name are separate texts, so controls named with them
        ''' stay distinct.
        ''' </summary>
        Public Shared Function Label2Name() As String
            Return "Label2Name"
        End Function

        Public Shared Function Label2Text() As String
            Return "Label2Text"
        End Function

        Public Shared Function Label3Name() As String
            Return "Label3Name"
        End Function

        Public Shared Function Label3Text() As String
            Return "Label3Text"
        End Function

        Public Shared Function Label7Name() As String
            Return "Label7Name"
        End Function

        Public Shared Function LabelName() As String
            Return "LabelName"
        End Function

        Public Shared Function LabelText() As String
            Return "LabelText"
        End Function

        Public Shared Function ListContainerPanelName() As String
            Return "ListContainerPanelName"
        End Function

        Public Shared Function ListFilterPanelName() As String
            Return "ListFilterPanelName"
        End Function

        Public Shared Function ListFontName() As String
            Return "ListFontName"
        End Function

        Public Shared Function ListPanelName() As String
            Return "ListPanelName"
        End Function

        ''' <summary>
        ''' All Log* texts are distinct, so each log entry can be traced to the member whose text it
        ''' carries.
        ''' </summary>
        Public Shared Function LogAdminCheckError() As String
            Return "LogAdminCheckError"
        End Function

        Public Shared Function LogCertExpiryError() As String
            Return "LogCertExpiryError"
        End Function

        Public Shared Function LogDatabaseError() As String
            Return "LogDatabaseError"
        End Function

        Public Shared Function LogDeviceInfoError() As String
            Return "LogDeviceInfoError"
        End Function

        Public Shared Function LogEncryptionError() As String
            Return "LogEncryptionError"
        End Function

        Public Shared Function LogLoginError() As String
            Return "LogLoginError"
        End Function

        Public Shared Function LogSaveTransactionPasswordError() As String
            Return "LogSaveTransactionPasswordError"
        End Function

        Public Shared Function LogServerFieldError() As String
            Return "LogServerFieldError"
        End Function

        Public Shared Function LogTaskError() As String
            Return "LogTaskError"
        End Function

        Public Shared Function LogZALROROSummaryError() As String
            Return "LogZALROROSummaryError"
        End Function

        Public Shared Function LtpLabelName() As String
            Return "LtpLabelName"
        End Function

        Public Shared Function MakeEntryButtonName() As String
            Return "MakeEntryButtonName"
        End Function

        Public Shared Function MakeEntryButtonText() As String
            Return "MakeEntryButtonText"
        End Function

        Public Shared Function MarketComboName() As String
            Return "MarketComboName"
        End Function

        Public Shared Function ModifyButtonName() As String
            Return "ModifyButtonName"
        End Function

        Public Shared Function ModifyButtonText() As String
            Return "ModifyButtonText"
        End Function

        Public Shared Function MsgAdminNotAllowed() As String
            Return "MsgAdminNotAllowed"
        End Function

        Public Shared Function MsgConnectionFailed() As String
            Return "MsgConnectionFailed"
        End Function

        Public Shared Function MsgEnterLoginId() As String
            Return "MsgEnterLoginId"
        End Function

        Public Shared Function MsgEnterPassword() As String
            Return "MsgEnterPassword"
        End Function

        ''' <summary>
        ''' Prefix and suffix add no spacing. MsgErrorPrefix() &amp; "x" &amp; MsgErrorSuffix()
        ''' gives "MsgErrorPrefixxMsgErrorSuffix".
        ''' </summary>
        Public Shared Function MsgErrorPrefix() As String
            Return "MsgErrorPrefix"
        End Function

        Public Shared Function MsgErrorSuffix() As String
            Return "MsgErrorSuffix"
        End Function

        Public Shared Function MsgExchangeRightsError() As String
            Return "MsgExchangeRightsError"
        End Function

        ''' <summary>
        ''' Works like the error pair: a detail placed between MsgLoginInfoPrefix and
        ''' MsgLoginInfoSuffix is joined with no separator added.
        ''' </summary>
        Public Shared Function MsgLoginInfoPrefix() As String
            Return "MsgLoginInfoPrefix"
        End Function

        Public Shared Function MsgLoginInfoSuffix() As String
            Return "MsgLoginInfoSuffix"
        End Function

        Public Shared Function MsgUpgradeAvailable() As String
            Return "MsgUpgradeAvailable"
        End Function

        ''' <summary>
        ''' NoValue and YesValue are distinct, so a flag compared against both matches at most one.
        ''' </summary>
        Public Shared Function NoValue() As String
            Return "NoValue"
        End Function

        Public Shared Function NullText() As String
            Return "NullText"
        End Function

        ''' <summary>
        ''' OneValue and ZeroValue contain no digits, so Val on either returns 0.
        ''' </summary>
        Public Shared Function OneValue() As String
            Return "OneValue"
        End Function

        ''' <summary>
        ''' "OrdersListCopyName" begins with "OrdersList" but not with "OrdersListName", so the
        ''' copy's name never passes an equality or StartsWith test for the original's.
        ''' </summary>
        Public Shared Function OrdersListCopyName() As String
            Return "OrdersListCopyName"
        End Function

        Public Shared Function OrdersListCopyScreenId() As String
            Return "OrdersListCopyScreenId"
        End Function

        Public Shared Function OrdersListName() As String
            Return "OrdersListName"
        End Function

        ''' <summary>
        ''' OrdersListScreenId and OrdersListCopyScreenId split after "OrdersList", so the two
        ''' screens always get different identifiers.
        ''' </summary>
        Public Shared Function OrdersListScreenId() As String
            Return "OrdersListScreenId"
        End Function

        Public Shared Function PercentChangeLabelName() As String
            Return "PercentChangeLabelName"
        End Function

        ''' <summary>
        ''' With no characters of a host or port in it, joining "srv" &amp; PortSeparator() &amp;
        ''' "8080" gives "srvPortSeparator8080".
        ''' </summary>
        Public Shared Function PortSeparator() As String
            Return "PortSeparator"
        End Function

        Public Shared Function ProgressThreadName() As String
            Return "ProgressThreadName"
        End Function

        Public Shared Function QuickSearchButtonName() As String
            Return "QuickSearchButtonName"
        End Function

        Public Shared Function QuickSearchButtonText() As String
            Return "QuickSearchButtonText"
        End Function

        Public Shared Function QuickSearchContainerName() As String
            Return "QuickSearchContainerName"
        End Function

        Public Shared Function QuickSearchLabelName() As String
            Return "QuickSearchLabelName"
        End Function

        Public Shared Function QuickSearchLabelText() As String
            Return "QuickSearchLabelText"
        End Function

        Public Shared Function QuickSearchLineLabelName() As String
            Return "QuickSearchLineLabelName"
        End Function

        Public Shared Function QuickSearchLineLabelText() As String
            Return "QuickSearchLineLabelText"
        End Function

        Public Shared Function QuickSearchPanelName() As String
            Return "QuickSearchPanelName"
        End Function

        Public Shared Function ReportColumnKey() As String
            Return "ReportColumnKey"
        End Function

        Public Shared Function ReportColumnValue() As String
            Return "ReportColumnValue"
        End Function

        Public Shared Function SelectText() As String
            Return "SelectText"
        End Function

        ''' <summary>
        ''' Contains no path separator or drive, so Path.Combine treats it as one ordinary relative
        ''' segment.
        ''' </summary>
        Public Shared Function ServerPathSuffix() As String
            Return "ServerPathSuffix"
        End Function

        Public Shared Function ServerThreadName() As String
            Return "ServerThreadName"
        End Function

        Public Shared Function SkipLoginButtonName() As String
            Return "SkipLoginButtonName"
        End Function

        Public Shared Function SkipLoginButtonText() As String
            Return "SkipLoginButtonText"
        End Function

        Public Shared Function SpaceText() As String
            Return "SpaceText"
        End Function

        Public Shared Function SplitterName() As String
            Return "SplitterName"
        End Function

        Public Shared Function SubTypeComboName() As String
            Return "SubTypeComboName"
        End Function

        Public Shared Function SugamLabelName() As String
            Return "SugamLabelName"
        End Function

        Public Shared Function SugamLabelText() As String
            Return "SugamLabelText"
        End Function

        Public Shared Function SugamTextboxName() As String
            Return "SugamTextboxName"
        End Function

        Public Shared Function SymbolLabelName() As String
            Return "SymbolLabelName"
        End Function

        Public Shared Function TableLayoutPanel2Name() As String
            Return "TableLayoutPanel2Name"
        End Function

        ''' <summary>
        ''' Text1 through Text4 are four distinct texts, each five characters long.
        ''' </summary>
        Public Shared Function Text1() As String
            Return "Text1"
        End Function

        Public Shared Function Text2() As String
            Return "Text2"
        End Function

        Public Shared Function Text3() As String
            Return "Text3"
        End Function

        Public Shared Function Text4() As String
            Return "Text4"
        End Function

        Public Shared Function TimeFormat() As String
            Return "TimeFormat"
        End Function

        ''' <summary>
        ''' TimeFromPickerName and TimeToPickerName differ, so the two pickers are never confused by
        ''' name.
        ''' </summary>
        Public Shared Function TimeFromPickerName() As String
            Return "TimeFromPickerName"
        End Function

        Public Shared Function TimeToPickerName() As String
            Return "TimeToPickerName"
        End Function

        Public Shared Function TopCode() As String
            Return "TopCode"
        End Function

        Public Shared Function TransTypeLabelName() As String
            Return "TransTypeLabelName"
        End Function

        Public Shared Function TransTypeLabelText() As String
            Return "TransTypeLabelText"
        End Function

        Public Shared Function TrueText() As String
            Return "TrueText"
        End Function

        Public Shared Function UpButtonName() As String
            Return "UpButtonName"
        End Function

        Public Shared Function UpButtonText() As String
            Return "UpButtonText"
        End Function

        Public Shared Function UpdaterCommand() As String
            Return "UpdaterCommand"
        End Function

        ''' <summary>
        ''' The three Url* texts are distinct and contain no scheme or slash, so Uri.TryCreate with
        ''' UriKind.Absolute returns False for each.
        ''' </summary>
        Public Shared Function UrlExchangeRights() As String
            Return "UrlExchangeRights"
        End Function

        Public Shared Function UrlLogin() As String
            Return "UrlLogin"
        End Function

        Public Shared Function UrlVersionCheck() As String
            Return "UrlVersionCheck"
        End Function

        ''' <summary>
        ''' A folder name built as UserFolderPrefix() &amp; "u1" gives "UserFolderPrefixu1", so each
        ''' user id gives its own folder name.
        ''' </summary>
        Public Shared Function UserFolderPrefix() As String
            Return "UserFolderPrefix"
        End Function

        Public Shared Function YesValue() As String
            Return "YesValue"
        End Function

        Public Shared Function ZeroValue() As String
            Return "ZeroValue"
        End Function

        ''' <summary>
        ''' The texts that frmMDI reads as StringTable.fn.
        ''' </summary>
        Friend NotInheritable Class fn
            ''' <summary>
            ''' Reached only as StringTable.fn.BigTrades(). The nested class, like its outer class,
            ''' holds no state.
            ''' </summary>
            Public Shared Function BigTrades() As String
                Return "BigTrades"
            End Function

            ''' <summary>
            ''' Returns its name with the underscores kept: the 13 characters "MS_Good_Trade".
            ''' </summary>
            Public Shared Function MS_Good_Trade() As String
                Return "MS_Good_Trade"
            End Function

            ''' <summary>
            ''' Returns the four capital letters of its name, with nothing added.
            ''' </summary>
            Public Shared Function WNFP() As String
                Return "WNFP"
            End Function

        End Class
    End Class
End Namespace
