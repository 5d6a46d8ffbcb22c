' Drives one Win32 tooltip window of the common control class tooltips_class32 through user32 and
' gdi32 calls. The constructor only copies settings from a ToolTipData. No window exists until
' BuildAndShowToolTip creates one under a given parent handle, registers a single tool with
' TTM_ADDTOOL and replays the cached settings through the property setters. Each setter stores its
' value and sends the matching message only when mToolTipHwnd is nonzero, so settings made before
' building are applied at build time. ActivateToolTip positions and starts a tracked tooltip and
' must follow a build; DetachAndKillTooltip releases the window and the font handle.
Imports System.Drawing

Namespace ToolTipInternals
    Friend Class ToolTipController
        ''' <summary>
        ''' The tooltip message numbers below are offsets from WM_USER; for example, TTM_ADDTOOL is
        ''' &amp;H400 + 4 = &amp;H404.
        ''' </summary>
        Private Const WM_USER As Short = &H400
        Private Const WM_SETFONT As Integer = &H30
        Private Const WS_POPUP As Integer = &H80000000
        Private Const TTF_CENTERTIP As Short = &H2
        Private Const TTF_TRANSPARENT As Short = &H100
        Private Const TTS_NOPREFIX As Short = &H2
        Private Const TTM_ADDTOOL As Integer = (WM_USER + 4)
        Private Const TTM_ACTIVATE As Integer = (WM_USER + 1)
        Private Const TTM_UPDATETIPTEXT As Integer = (WM_USER + 12)
        Private Const TTM_SETMAXTIPWIDTH As Integer = (WM_USER + 24)
        Private Const TTM_SETTIPBACKCOLOR As Integer = (WM_USER + 19)
        Private Const TTM_SETTIPTEXTCOLOR As Integer = (WM_USER + 20)
        Private Const TTM_SETTITLEA As Integer = (WM_USER + 32)
        Private Const TTS_BALLOON As Short = &H40
        Private Const TTS_ALWAYSTIP As Short = &H1
        Private Const TTF_SUBCLASS As Short = &H10
        Private Const TTF_TRACK As Short = &H20
        Private Const TTF_IDISHWND As Short = &H1
        Private Const TTM_SETDELAYTIME As Integer = (WM_USER + 3)
        Private Const TTDT_AUTOPOP As Short = 2
        Private Const TTDT_INITIAL As Short = 3
        Private Const TTM_TRACKACTIVATE As Integer = (WM_USER + 17)
        Private Const TTM_TRACKPOSITION As Integer = (WM_USER + 18)
        Private Const CW_USEDEFAULT As Integer = &H80000000
        Private Const TOOLTIPS_CLASS32 As String = "tooltips_class32"

        Private mRect As RECT
        Private mTitle As String
        Private mTipText As String
        Private mIcon As TipIconEnum       'The icon displayed on the tooltip
        Private mStyle As TipStylesEnum
        Private mCentered As Boolean
        Private mTooltipWidth As Integer
        Private mForeColor As Integer
        Private mBackColor As Integer
        Private mTipFont As Font
        ''' <summary>
        ''' This is the GDI font handle made from mTipFont by the TipFont setter. This class owns
        ''' it, deletes it when it is replaced or in DetachAndKillTooltip, and uses IntPtr.Zero for
        ''' none.
        ''' </summary>
        Private mTipHfont As IntPtr
        Private mVisibleTime As Integer
        Private mDelayTime As Integer
        Private mPopupOnDemand As Boolean
        Private mHelpChar As Char
        ''' <summary>
        ''' Handle of the tooltip window. A value of 0 means no window has been built, and each
        ''' setter that talks to the window checks it first.
        ''' </summary>
        Private mToolTipHwnd As Integer
        Private mParentHwnd As Integer
        ''' <summary>
        ''' Kept between calls. BuildAndShowToolTip fills it, and TipText and ActivateToolTip send
        ''' it again so the control finds the same tool by its hwnd and uId.
        ''' </summary>
        Private mToolInfo As TTTOOLINFO

        ''' <summary>
        ''' A Declare without a charset modifier uses the ANSI entry points, matching the A aliases.
        ''' Window handles are carried as 32-bit Integer throughout.
        ''' </summary>
        Private Declare Function CreateWindowEx Lib "user32.dll" Alias "CreateWindowExA" (extStyle As Integer, className As String, windowName As String, Style As Integer, x As Integer, y As Integer, width As Integer, height As Integer, parent As Integer, menu As Integer, instance As Integer, ByRef Param As Integer) As Integer

        '. SendMessage
        Private Declare Function SendMessageStruc Lib "user32.dll" Alias "SendMessageA" (hWnd As Integer, wMsg As Integer, wParam As Integer, ByRef lParam As TTTOOLINFO) As Integer
        ''' <summary>
        ''' Used for TTM_SETTITLEA, where wParam carries the icon number and lParam carries the
        ''' title as an ANSI string.
        ''' </summary>
        Private Declare Function SendMessageByString Lib "user32.dll" Alias "SendMessageA" (hWnd As Integer, wMsg As Integer, wParam As Integer, lParam As String) As Integer
        '. SendMessage
        Private Declare Function SendMessageByLong Lib "user32.dll" Alias "SendMessageA" (hWnd As Integer, wMsg As Integer, wParam As Integer, lParam As Integer) As Integer
        Private Declare Function DestroyWindow Lib "user32.dll" (hWnd As Integer) As Integer
        Private Declare Function DeleteObject Lib "gdi32.dll" (hObject As IntPtr) As Integer

        ''' <summary>
        ''' Converts the point in place from the client coordinates of hWnd to screen coordinates.
        ''' </summary>
        Private Declare Function ClientToScreen Lib "user32.dll" (hWnd As Integer, ByRef lpPoint As POINTAPI) As Integer

#Region "Structure"

        Private Structure RECT
            Dim left As Integer
            Dim top As Integer
            Dim right As Integer
            Dim bottom As Integer
        End Structure

        ''' <summary>
        ''' The field order mirrors the Win32 TOOLINFO layout, because the structure is passed ByRef
        ''' straight to the control. cbSize is filled in just before TTM_ADDTOOL.
        ''' </summary>
        Private Structure TTTOOLINFO
            Dim cbSize As Integer
            Dim uFlags As Integer
            Dim hwnd As Integer
            Dim uId As Integer
            Dim lRect As RECT
            Dim hInstance As Integer
            Dim pszText As String
            Dim lParam As Integer
        End Structure

        Private Structure POINTAPI
            Dim x As Integer
            Dim y As Integer
        End Structure

#End Region

        ''' <summary>
        ''' The numeric value is sent as wParam of TTM_SETTITLEA, so the values must stay 0 to 3.
        ''' NoIcon also stops the title from being sent at all.
        ''' </summary>
        Enum TipIconEnum
            NoIcon = 0
            InfoIcon = 1
            WarningIcon = 2
            AlertIcon = 3
        End Enum

        ''' <summary>
        ''' Read only by BuildAndShowToolTip, where cdeBalloon adds TTS_BALLOON, so a later change
        ''' takes effect at the next build.
        ''' </summary>
        Enum TipStylesEnum
            cdeNoBalloon = 0
            cdeBalloon = 1
        End Enum

        ''' <summary>
        ''' Copies every setting into fields without calling Win32. IconType and Style are converted
        ''' by value to this class's enums.
        ''' </summary>
        Sub New(incomingToolTip As MyToolTip.ToolTipData)
            With incomingToolTip
                mTitle = .Title
                mTipText = .TipText
                mIcon = CType(.IconType, TipIconEnum)
                mStyle = CType(.Style, TipStylesEnum)
                mCentered = .Centered
                mTooltipWidth = .TooltipWidth
                mForeColor = .ForeColor
                mBackColor = .BackColor
                mTipFont = .TipFont
                mVisibleTime = .VisibleTime
                mDelayTime = .DelayTime
                mPopupOnDemand = .PopupOnDemand
                mHelpChar = .HelpChar
            End With
        End Sub

#Region "Properties"

        Public Property VisibleTime() As Integer
            Get
                Return mVisibleTime
            End Get
            Set(value As Integer)
                mVisibleTime = value

                ' TTDT_AUTOPOP sets how long, in milliseconds, the tip stays up once shown.
                If mToolTipHwnd <> 0 Then SendMessageByLong(mToolTipHwnd, TTM_SETDELAYTIME, TTDT_AUTOPOP, mVisibleTime)
            End Set
        End Property

        Public Property DelayTime() As Integer
            Get
                Return mDelayTime
            End Get
            Set(value As Integer)
                mDelayTime = value

                ' TTDT_INITIAL sets the hover delay, in milliseconds, before the tip appears.
                If mToolTipHwnd <> 0 Then SendMessageByLong(mToolTipHwnd, TTM_SETDELAYTIME, TTDT_INITIAL, mDelayTime)
            End Set
        End Property

        Public Property TipFont() As Font
            Get
                Return mTipFont
            End Get
            Set(value As Font)
                mTipFont = value
                If mToolTipHwnd <> 0 Then
                    ' The new HFONT is created and sent before the old one is deleted, so the
                    ' control never holds a freed font, and lParam 1 asks it to redraw. A font is
                    ' required here once the window exists, because ToHfont is called on it.
                    Dim oldHfont As IntPtr = mTipHfont
                    mTipHfont = mTipFont.ToHfont
                    SendMessageByLong(mToolTipHwnd, WM_SETFONT, mTipHfont.ToInt32, 1)
                    If oldHfont <> IntPtr.Zero Then DeleteObject(oldHfont)
                End If
            End Set
        End Property

        Public Property IconType() As TipIconEnum
            Get
                Return mIcon
            End Get
            Set(value As TipIconEnum)
                mIcon = value

                ' VB string comparison treats Nothing and an empty string alike, so the title is
                ' sent only when it has text and an icon other than NoIcon is chosen. Title uses
                ' the same test, so setting either one re-sends both.
                If mToolTipHwnd <> 0 And mTitle <> vbNullString And mIcon <> TipIconEnum.NoIcon Then SendMessageByString(mToolTipHwnd, TTM_SETTITLEA, mIcon, mTitle)
            End Set
        End Property

        Public Property ForeColor() As Integer
            Get
                Return mForeColor
            End Get
            Set(value As Integer)
                mForeColor = value
                If mToolTipHwnd <> 0 Then
                    ' The color goes in wParam as a Win32 COLORREF integer.
                    SendMessageByLong(mToolTipHwnd, TTM_SETTIPTEXTCOLOR, mForeColor, 0)
                End If
            End Set
        End Property

        Public Property Title() As String
            Get
                Return mTitle
            End Get
            Set(value As String)
                mTitle = value

                If mToolTipHwnd <> 0 And mTitle <> vbNullString And mIcon <> TipIconEnum.NoIcon Then SendMessageByString(mToolTipHwnd, TTM_SETTITLEA, mIcon, mTitle)
            End Set
        End Property

        Public Property TipText() As String
            Get
                Return mTipText
            End Get
            Set(value As String)
                mTipText = value

                ' The cached structure is updated even when no window exists. TTM_UPDATETIPTEXT
                ' then finds the tool through the hwnd and uId set during the build.
                mToolInfo.pszText = value

                If mToolTipHwnd <> 0 Then SendMessageStruc(mToolTipHwnd, TTM_UPDATETIPTEXT, 0, mToolInfo)

            End Set
        End Property

        Public Property PopupOnDemand() As Boolean
            Get
                Return mPopupOnDemand
            End Get
            Set(value As Boolean)
                ' Read only by BuildAndShowToolTip, where it chooses tracked showing (TTF_TRACK)
                ' over subclassed showing (TTF_SUBCLASS), so a change needs a rebuild.
                mPopupOnDemand = value
            End Set
        End Property

        Public Property BackColor() As Integer
            Get
                Return mBackColor
            End Get
            Set(value As Integer)
                mBackColor = value
                If mToolTipHwnd <> 0 Then SendMessageByLong(mToolTipHwnd, TTM_SETTIPBACKCOLOR, mBackColor, 0)
            End Set
        End Property

        Public Property TooltipWidth() As Integer
            Get
                Return mTooltipWidth
            End Get
            Set(value As Integer)
                ' Not sent on set. ActivateToolTip sends it on each call when it is 0 or more; for
                ' example, 200 caps lines at 200 pixels and makes longer text wrap.
                mTooltipWidth = value
            End Set
        End Property

        Public Property Style() As TipStylesEnum
            Get
                Return mStyle
            End Get
            Set(value As TipStylesEnum)
                mStyle = value
            End Set
        End Property

        Public Property Centered() As Boolean
            Get
                Return mCentered
            End Get
            Set(value As Boolean)
                ' Adds TTF_CENTERTIP at the next build.
                mCentered = value
            End Set
        End Property

        Public Property HelpChar() As Char
            Get
                Return mHelpChar
            End Get
            Set(value As Char)
                mHelpChar = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Converts (iX, iY) from ControlHandle's client area to screen coordinates and packs them
        ''' into one lParam, with y in the high word and x in the low word. It then positions and
        ''' starts the tracked tooltip. For example, screen point (300, 150) gives 150 * &amp;H10000
        ''' + 300 = &amp;H0096012C.
        ''' </summary>
        Friend Sub ActivateToolTip(Optional ByRef iX As Integer = 0, Optional ByRef iY As Integer = 0, Optional ByRef ControlHandle As Integer = 0)
            Dim tPoint As POINTAPI

            tPoint.x = iX
            tPoint.y = iY

            Dim lpoint As Integer
            Dim Result As Integer = ClientToScreen(ControlHandle, tPoint)

            lpoint = tPoint.y * &H10000
            ' x is masked to 16 bits, so a negative value such as -10 becomes &HFFF6 instead of
            ' borrowing from the y word.
            lpoint = lpoint + (tPoint.x And &HFFFF)

            ' The width is sent on each activation, so a rebuilt window also receives it.
            If mTooltipWidth > -1 Then
                SendMessageByLong(mToolTipHwnd, TTM_SETMAXTIPWIDTH, 0, mTooltipWidth)
            End If

            ' TTM_TRACKPOSITION only affects tools added with TTF_TRACK, which is the case when
            ' PopupOnDemand was set at build time.
            Result = SendMessageByLong(mToolTipHwnd, TTM_TRACKPOSITION, 0, lpoint)

            ' A nonzero wParam turns tracking on for the tool named by mToolInfo, so
            ' BuildAndShowToolTip must already have run.
            Result = SendMessageStruc(mToolTipHwnd, TTM_TRACKACTIVATE, -1, mToolInfo)

        End Sub

        ''' <summary>
        ''' Builds a fresh tooltip window under FormToAttachTo and registers one tool that covers
        ''' that window.
        ''' </summary>
        Friend Sub BuildAndShowToolTip(FormToAttachTo As Integer)
            Dim Style As Integer

            ' Any previous window is destroyed first, so rebuilding with a changed Style, Centered
            ' or PopupOnDemand does not leave the old window behind. The old font handle stays in
            ' mTipHfont until the TipFont setter replaces it.
            If mToolTipHwnd <> 0 Then DestroyWindow(mToolTipHwnd)

            mParentHwnd = FormToAttachTo

            ' Style starts at 0, so the balloon bit is the only class style that can be set here.
            If mStyle = TipStylesEnum.cdeBalloon Then
                Style = Style Or TTS_BALLOON
            End If

            '-> Build and manage the tooltip
            mToolTipHwnd = CreateWindowEx(0, TOOLTIPS_CLASS32, CStr(0), Style, 0, 0, 0, 0, mParentHwnd, 0, 0, 0)

            ' The flags depend on Centered and PopupOnDemand. TTF_SUBCLASS lets the control watch
            ' the parent's mouse messages and show the tip itself, TTF_TRACK leaves showing to
            ' ActivateToolTip, and TTF_IDISHWND says uId is a window handle. For example, centered
            ' and not on demand gives &H10 Or &H2 Or &H1 = &H13.
            With mToolInfo
                If mCentered Then
                    If Not mPopupOnDemand Then
                        .uFlags = TTF_SUBCLASS Or TTF_CENTERTIP Or TTF_IDISHWND
                    Else
                        .uFlags = TTF_TRACK Or TTF_CENTERTIP Or TTF_IDISHWND
                    End If
                Else
                    If Not mPopupOnDemand Then
                        .uFlags = TTF_SUBCLASS Or TTF_IDISHWND
                    Else
                        .uFlags = TTF_TRANSPARENT Or TTF_TRACK Or TTF_IDISHWND
                    End If
                End If
                .hwnd = mParentHwnd
                .uId = mParentHwnd
                .hInstance = 0
                .pszText = mTipText
                .cbSize = Len(mToolInfo)
            End With

            SendMessageStruc(mToolTipHwnd, TTM_ADDTOOL, 0, mToolInfo)

            ' Reassigning through the setters pushes the cached values now that mToolTipHwnd is
            ' set. Zero values are skipped, so a color of 0 (black) is never sent and the control
            ' keeps its default. IconType needs no line of its own, because the Title setter sends
            ' the icon too.
            Title = mTitle
            If mBackColor <> 0 Then BackColor = mBackColor
            If mForeColor <> 0 Then ForeColor = mForeColor
            If mVisibleTime <> 0 Then VisibleTime = mVisibleTime
            If mDelayTime <> 0 Then DelayTime = mDelayTime
            If mTipFont IsNot Nothing Then TipFont = mTipFont

        End Sub

        ''' <summary>
        ''' Destroys the window and deletes the font handle, then zeroes both. Later setters then
        ''' only cache values, and a second call does nothing more.
        ''' </summary>
        Friend Sub DetachAndKillTooltip()

            If mToolTipHwnd <> 0 Then DestroyWindow(mToolTipHwnd)
            mToolTipHwnd = 0
            If mTipHfont <> IntPtr.Zero Then DeleteObject(mTipHfont)
            mTipHfont = IntPtr.Zero
        End Sub

    End Class

End Namespace
