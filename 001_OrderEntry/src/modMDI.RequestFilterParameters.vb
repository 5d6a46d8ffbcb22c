' Applies one Verdana font size to chosen controls on many screens, builds a pipe-delimited filter
' request string, and holds connection-port settings. ChangeFontSizeOfLabels first checks the type
' of the control it is given, then its Text or Name, and each branch follows fixed child indexes
' into a control tree it expects that screen to have. Any exception inside the walk ends it with
' no error raised, so fonts already set stay set. RequestBookFilterParameters collects string
' filter values and joins them, in a fixed order, with the current login key in ToString.
' ConnPorts holds port-file names, setting key names and three pass-through properties.
Imports System.Text
Imports GUI

Partial Module modMDI

    ''' <summary>
    ''' Every font it creates is Verdana at the given size, with Decimal converted to Single. Only
    ''' the style, regular or bold, changes from branch to branch. Containers are handled in the
    ''' first branch and cmpForm screens in the second. Any other control type is left unchanged.
    ''' </summary>
    Public Sub ChangeFontSizeOfLabels(ctrl As Control, size As Decimal)
        Try
            ' For panels, tab controls and tab pages, each direct child is checked in turn. The
            ' first matching ElseIf decides what happens to that child.
            If TypeOf ctrl Is TableLayoutPanel Or TypeOf ctrl Is cmpPanel Or TypeOf ctrl Is TabControl Or TypeOf ctrl Is cmpTabPage Then
                For i As Integer = 0 To ctrl.Controls.Count - 1
                    ' The caption test looks at the container's own Text, not at the child's. So
                    ' inside a container whose Text includes "User Info", no label or button gets
                    ' a new font.
                    If TypeOf ctrl.Controls(i) Is Label Or TypeOf ctrl.Controls(i) Is Button Or TypeOf ctrl.Controls(i) Is cmpButton Then
                        If Not ctrl.Text.Contains("User Info") AndAlso Not ctrl.Text.Contains("Off Address") AndAlso Not ctrl.Text.Contains("Res Address") AndAlso Not ctrl.Text.Contains("User Profiles") Then
                            ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                        End If
                    ElseIf ctrl.Controls.Item(i).Name.Contains("pnlSymbolSeries") Then
                        ' Only the second child (index 1) of a pnlSymbolSeries panel is changed.
                        ' The panel itself and its other children keep their fonts.
                        ctrl.Controls.Item(i).Controls.Item(1).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    ElseIf ctrl.Name.Contains("pnlBase") Then
                        ' Inside a container whose Name includes pnlBase, every child that is not
                        ' a label, button or symbol-series panel gets a bold font.
                        ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Bold)
                    Else
                        ' This branch works on the container's first child (index 0), not on child
                        ' i. So it runs again for every unmatched child and sets the same fonts
                        ' each time.
                        If Not ctrl.Text.Contains("Trading Rights") Then
                            For j As Integer = 0 To ctrl.Controls.Item(0).Controls.Count - 1
                                ctrl.Controls.Item(0).Controls.Item(j).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                            Next
                        ElseIf ctrl.Text.Contains("Trading Rights") Then
                            ' For Trading Rights containers the targets sit deeper, along the path
                            ' child 0, then child 1, then child 0, and all of that control's
                            ' children are changed.
                            For k As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(1).Controls.Item(0).Controls.Count - 1
                                ctrl.Controls.Item(0).Controls.Item(1).Controls.Item(0).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                            Next
                        End If
                    End If
                Next
            ElseIf TypeOf ctrl Is cmpForm Then
                ' The ElseIf chain below picks the first match in this order. A form whose Text
                ' contains both "MarketWatch" and "Security" takes the MarketWatch branch only.
                If ctrl.Text.Contains("Login") Then
                    Dim c As Control
                    ' The Login layout is reached through Controls(0).Controls(2), and only its
                    ' first three children (indexes 0 to 2) are visited.
                    For i As Integer = 0 To 2
                        ' The second section (i = 1) has one extra layer: it walks the children of
                        ' its first child instead of its direct children.
                        If i = 1 Then
                            For k As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Item(0).Controls.Count - 1
                                For m As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Item(0).Controls.Item(k).Controls.Count - 1
                                    ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Item(0).Controls.Item(k).Controls.Item(m).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                                Next
                            Next
                        Else
                            For j As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Count - 1
                                For k As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Item(j).Controls.Count - 1
                                    c = ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Item(j).Controls.Item(k)
                                    ' These five named labels are made bold and every other
                                    ' control in the section is regular. For example, lblUserId
                                    ' ends bold and a text box next to it ends regular.
                                    If c.Name = "lblBrokerId" Or c.Name = "lblUserId" Or c.Name = "lblPassword" Or c.Name = "lblTransPassword" Or c.Name = "lblDeclaration" Then
                                        ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Item(j).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Bold)
                                    Else
                                        ctrl.Controls.Item(0).Controls.Item(2).Controls.Item(i).Controls.Item(j).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                                    End If
                                Next
                            Next
                        End If
                    Next
                ElseIf ctrl.Text.Contains("Market Statistics") Then
                    ' Only the first two children of Controls(1).Controls(0) are visited, and only
                    ' Label controls in them are changed, all in bold.
                    For j As Integer = 0 To 1
                        For k As Integer = 0 To ctrl.Controls.Item(1).Controls.Item(0).Controls.Item(j).Controls.Count - 1
                            If TypeOf ctrl.Controls(1).Controls(0).Controls(j).Controls(k) Is Label Then
                                ctrl.Controls.Item(1).Controls.Item(0).Controls.Item(j).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Bold)
                            End If
                        Next
                    Next
                ElseIf ctrl.Text.Contains("New 52 Week High Low") Then
                    ' The first loop sets every child of Controls(0). The second loop then goes
                    ' into the eighth child (index 7) and sets its own children too.
                    Dim k As Integer
                    For k = 0 To ctrl.Controls.Item(0).Controls.Count - 1
                        ctrl.Controls.Item(0).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    Next
                    For k = 0 To ctrl.Controls.Item(0).Controls.Item(7).Controls.Count - 1
                        ctrl.Controls.Item(0).Controls.Item(7).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    Next
                ElseIf ctrl.Text.Contains("TradingRights") Or ctrl.Text.Contains("User Limits") Or ctrl.Text.Contains("Contract Margin") Or ctrl.Text.Contains("Mark To Market") Then
                    ' This branch matches the Text "TradingRights" with no space, unlike the
                    ' container branch. It changes only the direct children of the first child.
                    For i As Integer = 0 To ctrl.Controls.Item(0).Controls.Count - 1
                        ctrl.Controls.Item(0).Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    Next
                ElseIf ctrl.Text.Contains("User Deposit") Or ctrl.Text.Contains("Employee Users") Or ctrl.Text.Contains("Send Messages") Or ctrl.Text.Contains("About MiteVia") Then
                    ' On these screens every direct child of the form gets the font, whatever its
                    ' type.
                    For i As Integer = 0 To ctrl.Controls.Count - 1
                        ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    Next
                ElseIf ctrl.Text.Contains("User Settings") Then
                    ' The first eight children of Controls(0) are visited. Inside them only group
                    ' boxes, check boxes and labels are changed, so other inputs keep their fonts.
                    For i As Integer = 0 To 7
                        For j As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(i).Controls.Count - 1
                            If TypeOf ctrl.Controls(0).Controls(i).Controls(j) Is GroupBox Or TypeOf ctrl.Controls(0).Controls(i).Controls(j) Is CheckBox Or TypeOf ctrl.Controls(0).Controls(i).Controls(j) Is Label Then
                                ctrl.Controls.Item(0).Controls.Item(i).Controls.Item(j).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                            End If
                        Next
                    Next
                ElseIf ctrl.Text.Contains("MarketWatch") Then
                    ' The first four children of Controls(2) have their children changed. After
                    ' that, Controls(0) itself is changed, but not its children.
                    For j As Integer = 0 To 3
                        For k As Integer = 0 To ctrl.Controls.Item(2).Controls.Item(j).Controls.Count - 1
                            ctrl.Controls.Item(2).Controls.Item(j).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                        Next
                    Next
                    ctrl.Controls.Item(0).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                ElseIf ctrl.Text.Contains("Security") Then
                    ' This test runs only after every earlier caption has failed to match. The
                    ' first three children of Controls(0).Controls(0) have their children changed.
                    For j As Integer = 0 To 2
                        For k As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(0).Controls.Item(j).Controls.Count - 1
                            ctrl.Controls.Item(0).Controls.Item(0).Controls.Item(j).Controls.Item(k).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                        Next
                    Next
                ElseIf ctrl.Name = "frmUserAlerts" Then
                    ' This screen is matched by Name. For panel children the panel's own children
                    ' get the font; any other child is changed directly.
                    For i As Integer = 0 To ctrl.Controls.Count - 1
                        If TypeOf ctrl.Controls(i) Is cmpPanel Then
                            For t As Integer = 0 To ctrl.Controls.Item(i).Controls.Count - 1
                                ctrl.Controls.Item(i).Controls.Item(t).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                            Next
                        Else
                            ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                        End If
                    Next
                ElseIf ctrl.Text = "User Risk Preferences" Then
                    ' This test needs an exact Text match, unlike the Contains tests above. It
                    ' applies the panel-or-direct rule to the children of Controls(0).
                    For i As Integer = 0 To ctrl.Controls.Item(0).Controls.Count - 1
                        If TypeOf ctrl.Controls(0).Controls(i) Is cmpPanel Then
                            For t As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(i).Controls.Count - 1
                                ctrl.Controls.Item(0).Controls.Item(i).Controls.Item(t).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                            Next
                        Else
                            ctrl.Controls.Item(0).Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                        End If
                    Next
                ElseIf ctrl.Text = "Contact Us" Then
                    ' Every direct child except the one named Label1 is changed.
                    For i As Integer = 0 To ctrl.Controls.Count - 1
                        If ctrl.Controls.Item(i).Name <> "Label1" Then ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    Next
                ElseIf ctrl.Name = "frmUserBankDetails" Then
                    ' Only the second direct child (index 1) of this form is changed.
                    ctrl.Controls.Item(1).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                ElseIf ctrl.Text = "Download Bank Transaction" Then
                    For i As Integer = 0 To ctrl.Controls.Count - 1
                        ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    Next
                ElseIf ctrl.Text = "User Bank Details" Then
                    For i As Integer = 0 To ctrl.Controls.Count - 1
                        ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                    Next
                ElseIf ctrl.Text = "Group Users" Then
                    ' Only the children of GroupBox children are changed. Other direct children,
                    ' and the group boxes themselves, keep their fonts.
                    For i As Integer = 0 To ctrl.Controls.Count - 1
                        If TypeOf ctrl.Controls(i) Is GroupBox Then
                            For j As Integer = 0 To ctrl.Controls.Item(i).Controls.Count - 1
                                ctrl.Controls.Item(i).Controls.Item(j).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                            Next
                        End If
                    Next
                ElseIf ctrl.Name = "frmLimitsSummary" Then
                    ' Panel children have their own children changed, cmpCheckbox children are
                    ' changed directly, and every other direct child is left as it is.
                    For i As Integer = 0 To ctrl.Controls.Count - 1
                        If TypeOf ctrl.Controls(i) Is cmpPanel Then
                            For t As Integer = 0 To ctrl.Controls.Item(i).Controls.Count - 1
                                ctrl.Controls.Item(i).Controls.Item(t).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                            Next
                        End If
                        If TypeOf ctrl.Controls.Item(i) Is cmpCheckbox Then
                            ctrl.Controls.Item(i).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Regular)
                        End If
                    Next
                ElseIf ctrl.Name = "frmMultilegOrderEntryPanel" Then
                    ' Only labels sitting inside panels under Controls(0) are changed, and they
                    ' are made bold.
                    For i As Integer = 0 To ctrl.Controls.Item(0).Controls.Count - 1
                        If TypeOf ctrl.Controls(0).Controls.Item(i) Is cmpPanel Then
                            For t As Integer = 0 To ctrl.Controls.Item(0).Controls.Item(i).Controls.Count - 1
                                If TypeOf ctrl.Controls(0).Controls(i).Controls(t) Is Label Then
                                    ctrl.Controls.Item(0).Controls.Item(i).Controls.Item(t).Font = New Font("Verdana", Convert.ToSingle(size), FontStyle.Bold)
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Collects the values for a request as strings and joins them in ToString. Any field left
    ''' unset goes out as an empty slot between separators.
    ''' </summary>
    Public Class RequestBookFilterParameters

        ''' <summary>
        ''' One builder is kept for each instance and cleared at the start of every ToString call,
        ''' so an earlier result never carries over.
        ''' </summary>
        Private mobjStringBuilder As New StringBuilder

        Public Property RequestScreenID As String = ""
        ''' <summary>
        ''' Has no initializer, so it stays Nothing until first set. StringBuilder.Append adds
        ''' nothing for a null string, so the field is still written as empty.
        ''' </summary>
        Private _exchange As String
        Public Property Exchange() As String
            Get
                Return _exchange
            End Get
            Set(ByVal value As String)
                ' "0" is stored as empty. For example, setting Exchange to "0" writes nothing
                ' between the first and second pipes.
                If (value = "0") Then
                    _exchange = ""
                Else
                    _exchange = value
                End If
            End Set
        End Property
        Private _Market As String
        Public Property Market() As String
            Get
                Return _Market
            End Get
            Set(ByVal value As String)
                ' Uses the same rule as Exchange: "0" becomes empty and any other value is stored
                ' as given.
                If (value = "0") Then
                    _Market = ""
                Else
                    _Market = value
                End If
            End Set
        End Property
        Private _segment As String
        Public Property Segment() As String
            Get
                Return _segment
            End Get
            Set(ByVal value As String)
                ' Uses the same rule as Exchange and Market.
                If (value = "0") Then
                    _segment = ""
                Else
                    _segment = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' These properties start as empty strings, so a new instance turns into 28 pipes with only
        ''' the login key after the last one.
        ''' </summary>
        Public Property Symbol As String = ""
        Public Property Series As String = ""
        Public Property InstrumentType As String = ""
        Public Property ExpiryDate As String = ""
        Public Property StrikePrice As String = ""
        Public Property OptionType As String = ""
        Public Property Token As String = ""
        Public Property BuySellIndicator As String = ""
        Public Property SelectedBackOfficeID As String = ""
        Public Property AdminUsID As String = ""
        Public Property IntraDay As String = ""
        Public Property Group As String = ""
        Public Property BookType As String = ""
        Public Property Aggregate As String = ""
        Public Property Status As String = ""
        Public Property OrderNumber As String = ""
        Public Property TRNumber As String = ""
        Public Property StartTime As String = ""
        Public Property EndTime As String = ""
        Public Property BroughtForward As String = ""
        Public Property CarryForward As String = ""
        Public Property DaysPosition As String = ""
        Public Property ShowOnlyRejectedOrders As String = ""
        Public Property CompressionMode As String = ""

        ''' <summary>
        ''' Writes 29 values separated by 28 pipes, in the order of the Append calls, with the login
        ''' key last. Values are added without escaping, so a value containing "|" would shift every
        ''' field after it.
        ''' </summary>
        Public Overrides Function ToString() As String

            mobjStringBuilder.Clear()

            ' The screen ID comes first, with no pipe in front of it.
            mobjStringBuilder.Append(Me.RequestScreenID)

            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Exchange)

            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Market)

            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Segment)

            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Symbol)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Series)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.InstrumentType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.ExpiryDate)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.StrikePrice)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.OptionType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Token)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.BuySellIndicator)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.SelectedBackOfficeID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.AdminUsID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.IntraDay)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Group)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.BookType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Aggregate)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.Status)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.OrderNumber)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.TRNumber)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.StartTime)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.EndTime)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.BroughtForward)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.CarryForward)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.DaysPosition)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.ShowOnlyRejectedOrders)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Me.CompressionMode)
            mobjStringBuilder.Append("|")
            ' The login key is read from the shared login details at the moment ToString runs, not
            ' when the properties were set.
            mobjStringBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)

            Return mobjStringBuilder.ToString()


        End Function

    End Class

    Partial Public Class ConnPorts
        ''' <summary>
        ''' Holds the same file name as LAN_PORTS.
        ''' </summary>
        Private Const FILENAME_PORTS As String = "ports.txt"

        ''' <summary>
        ''' Port-file names, each chosen by its constant.
        ''' </summary>
        Private Const LAN_PORTS As String = "ports.txt"
        Private Const INTERNET_PORTS As String = "Iports.txt"
        Private Const LEASE_PORTS As String = "Lports.txt"

        Private Const DR_PORTS As String = "DRports.txt"
        Private Const DR_IPORTS As String = "DRIports.txt"

        ''' <summary>
        ''' Key names for the settings that the private fields below hold.
        ''' </summary>
        Private Const PORTS_CONNECTIONMODE As String = "CONNECTIONMODE"
        Private Const PORTS_BROADCASTMODE As String = "BROADCASTMODE"
        Private Const PORTS_BROADCAST_SERVERIP As String = "BROADCASTSERVERIP"
        Private Const PORTS_BROADCAST_RECEIVEIP As String = "BROADCASTRECEIVEIP"
        Private Const PORTS_INTERACTIVEIP As String = "INTERACTIVEIP"
        Private Const PORTS_BROADCAST_OVERHTTP As String = "BROADCASTOVERHTTP"

        ''' <summary>
        ''' Backing field for ConnectionMode. The field beside each property below backs it
        ''' directly; no validation is done.
        ''' </summary>
        Private mstrConnectionMode As String

        Private mstrBroadcastMode As String

        Private mstrBroadcastServerIP As String

        Private mstrBroadcastReceiveIP As String

        Private mstrInteractiveIP As String
        ''' <summary>
        ''' A Boolean flag, unlike the other string fields. No property for it is declared here.
        ''' </summary>
        Private mstrBroadcastoverHTTP As Boolean


        ''' <summary>
        ''' Stores and returns the value as given, with no checks.
        ''' </summary>
        Property ConnectionMode() As String
            Get
                Return mstrConnectionMode
            End Get
            Set(ByVal Value As String)
                mstrConnectionMode = Value
            End Set
        End Property

        Property BroadcastMode() As String
            Get
                Return mstrBroadcastMode
            End Get
            Set(ByVal Value As String)
                mstrBroadcastMode = Value
            End Set
        End Property

        Property BroadcastServerIP() As String
            Get
                Return mstrBroadcastServerIP
            End Get
            Set(ByVal Value As String)
                mstrBroadcastServerIP = Value
            End Set
        End Property

    End Class

End Module
