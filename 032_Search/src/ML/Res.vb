' Gathers the warehouse search screen's control names, captions, list choices, reply marks and
' image keys as Const strings on one sealed class in namespace ML. Each value is its member's name
' written out, and being Const it is compiled straight into every use.
Namespace ML

    ''' <summary>
    ''' The texts of the warehouse search (control names and captions, its list choices, the marks
    ''' of the replies it reads, its pictures' keys). The table's texts are not in the source, so each
    ''' member is a placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class Res
        ''' <summary>
        ''' Each control has a Name constant and a Text constant with different values, so setting
        ''' both leaves name and caption distinct.
        ''' </summary>
        Friend Const BtnCancelName As String = "BtnCancelName"
        Friend Const BtnCancelText As String = "BtnCancelText"
        Friend Const BtnDoneName As String = "BtnDoneName"
        Friend Const BtnDoneText As String = "BtnDoneText"
        Friend Const BtnRefreshName As String = "BtnRefreshName"
        Friend Const BtnRefreshText As String = "BtnRefreshText"
        Friend Const CancelImageKey As String = "CancelImageKey"
        Friend Const CboListName As String = "CboListName"
        ''' <summary>
        ''' DefaultText, ErrorPrefix, FontName, FormName, LblSymbolName, LblSymbolText, ListName and
        ''' TxtSymbolName equal the results of the same-named StringTable functions.
        ''' </summary>
        Friend Const DefaultText As String = "DefaultText"
        Friend Const DoneImageKey As String = "DoneImageKey"
        Friend Const ErrorPrefix As String = "ErrorPrefix"
        Friend Const ErrorSuffix As String = "ErrorSuffix"
        Friend Const FontName As String = "FontName"
        Friend Const FormName As String = "FormName"
        Friend Const LblLocationNameName As String = "LblLocationNameName"
        Friend Const LblLocationNameText As String = "LblLocationNameText"
        Friend Const LblSeriesName As String = "LblSeriesName"
        Friend Const LblSeriesText As String = "LblSeriesText"
        Friend Const LblSymbolName As String = "LblSymbolName"
        Friend Const LblSymbolText As String = "LblSymbolText"
        Friend Const LblWareHouseIDName As String = "LblWareHouseIDName"
        Friend Const LblWareHouseIDText As String = "LblWareHouseIDText"
        Friend Const ListName As String = "ListName"
        Friend Const ListOptionLocal As String = "ListOptionLocal"
        Friend Const ListOptionStocks As String = "ListOptionStocks"
        ''' <summary>
        ''' MessageMarker, MessageMiddle and MessagePrefix are three different texts, none a part of
        ''' another, so a search for one never finds another.
        ''' </summary>
        Friend Const MessageMarker As String = "MessageMarker"
        Friend Const MessageMiddle As String = "MessageMiddle"
        Friend Const MessagePrefix As String = "MessagePrefix"
        Friend Const NoSelectionMessage As String = "NoSelectionMessage"
        Friend Const RefreshImageKey As String = "RefreshImageKey"
        Friend Const TxtLocationNameName As String = "TxtLocationNameName"
        Friend Const TxtSeriesName As String = "TxtSeriesName"
        Friend Const TxtSymbolName As String = "TxtSymbolName"
        Friend Const TxtWareHouseIDName As String = "TxtWareHouseIDName"
    End Class

End Namespace
