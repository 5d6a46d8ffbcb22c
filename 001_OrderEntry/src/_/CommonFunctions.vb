' Shared helpers for three jobs: checking whether a font can take a given style, keeping an
' external real-time process running with the machine's address written into an XML config, and
' applying the ARIALROUNDED font to known dialogs and panels. The process helpers run in a fixed
' order. WriteMachineAddressToSettings first edits the config file in the startup folder.
' RestartRealTimeApp or StartRealTimeAppIfMissing then launches the executable hidden, and both
' act only while gblnMulticastSetting is True. SetArialRoundedFont picks a branch from the
' control's type and then its Text or Name, and reaches child controls by fixed indexes, so it
' depends on the order in which those controls were added.
Imports System.Net
Imports System.Xml
Imports System.Configuration
Imports Infrastructure
Imports GUI
Imports Constants

Namespace 큕

    Partial Module 퀭

#Region "Public Functions"

        Public 퀎퀋 As String
        Private 퀿큟 As String
        ''' <summary>
        ''' Builds a throwaway italic Font from the given one. GDI+ raises ArgumentException when
        ''' the family has no italic face, and that exception is turned into False.
        ''' </summary>
        Public Function CanCreateItalicFont(ByVal e As System.Drawing.Font) As Boolean
            Try
                ' Returning from inside the Using still disposes the probe font, so no font handle
                ' is kept; the object exists only to see whether construction succeeds.
                Using kF As New Drawing.Font(e, FontStyle.Italic)
                    Return True
                End Using
            Catch ex As ArgumentException
                ' Only ArgumentException and its subclasses are caught, so any other exception
                ' from the constructor reaches the caller.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same probe as CanCreateItalicFont, but for the regular style. Some families exist only in bold or italic,
        ''' and this returns False for them.
        ''' </summary>
        Public Function CanCreateRegularFont(ByVal e As System.Drawing.Font) As Boolean
            Try
                ' Same construct-and-dispose probe as the italic check, with FontStyle.Regular
                ' requested.
                Using kF As New Drawing.Font(e, FontStyle.Regular)
                    Return True
                End Using
            Catch ex As ArgumentException
                ' As in the italic probe, only ArgumentException is turned into False; other
                ' exceptions propagate.
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Resolves the local host, loads the XML config from the startup folder, and overwrites
        ''' the VALUE attribute of the child nodes whose KEY matches one of four address keys. It
        ''' then saves the file back in place. Any exception is swallowed, so callers cannot tell
        ''' whether the write happened.
        ''' </summary>
        Public Sub WriteMachineAddressToSettings()
            ' These defaults are never saved on their own. If the host lookup fails, control jumps
            ' to the catch before the file is loaded, and the file keeps its old contents.
            Dim br_PriIP As String = AppConstants.NOTAPPLICABLE
            Dim nj_PriIP As String = AppConstants.NOTAPPLICABLE
            Dim br_SecIP As String = AppConstants.NOTAPPLICABLE
            Dim nj_SecIP As String = AppConstants.NOTAPPLICABLE
            Try
                ' GetHostEntry resolves this machine's own name. AddressList(0) is whichever
                ' address the resolver lists first, and an empty list throws here, which again
                ' leaves the file untouched.
                Dim ipaddress As System.Net.IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
                br_PriIP = ipaddress.AddressList(0).ToString()
                nj_PriIP = ipaddress.AddressList(0).ToString()
                br_SecIP = ipaddress.AddressList(0).ToString()
                nj_SecIP = ipaddress.AddressList(0).ToString()

                Dim filepath As String = String.Concat(Application.StartupPath, AppConstants.REALTIMECONFIGPATH)
                Dim doc As New ConfigXmlDocument()
                ' ConfigXmlDocument is an XmlDocument, so the whole file is held in memory and
                ' changed there. Nothing reaches disk until the Save at the end.
                doc.Load(String.Concat(Application.StartupPath, AppConstants.XMLCONFIG))
                ' SelectSingleNode returns Nothing when the path is not found, and reading
                ' ChildNodes from it then throws. The empty catch absorbs that, and nothing is
                ' saved.
                Dim nodelst As XmlNodeList = doc.SelectSingleNode(AppConstants.GLOBALDATASETTINGSNODE).ChildNodes

                ' Every child is expected to carry a KEY attribute. A child without attributes,
                ' such as an XML comment node, throws on the lookup below and stops the update
                ' before the save.
                For Each Reut As XmlNode In nodelst

                    ' Both sides are trimmed and upper-cased before comparing. A stored key of "
                    ' Abc " therefore matches a constant "ABC". The ElseIf chain means each node
                    ' can take at most one of the four values.
                    If (Reut.Attributes(AppConstants.KEY).Value.Trim().ToUpper() = AppConstants.BRPRIMARYIP.ToUpper()) Then
                        ' Only the VALUE attribute changes; the KEY stays as it was. A matching
                        ' node with no VALUE attribute throws and aborts the save.
                        Reut.Attributes(AppConstants.VALUE).Value = br_PriIP

                    ElseIf (Reut.Attributes(AppConstants.KEY).Value.Trim().ToUpper() = AppConstants.NJPRIMARYIP.ToUpper()) Then
                        Reut.Attributes(AppConstants.VALUE).Value = nj_PriIP

                    ElseIf (Reut.Attributes(AppConstants.KEY).Value.Trim().ToUpper() = AppConstants.BRSECONDARYIP.ToUpper()) Then
                        Reut.Attributes(AppConstants.VALUE).Value = br_SecIP

                    ElseIf (Reut.Attributes(AppConstants.KEY).Value.Trim().ToUpper() = AppConstants.NJSECONDARYIP.ToUpper()) Then
                        Reut.Attributes(AppConstants.VALUE).Value = nj_SecIP

                    End If

                Next


                ' Sets the calling thread's current culture to the LANGCULTUREEN culture before
                ' saving. The setting stays in force on that thread after this method returns.
                Globalization.CultureInfo.CurrentCulture = Globalization.CultureInfo.GetCultureInfo(AppConstants.LANGCULTUREEN)
                ' Writes to the same path the document was loaded from. It is reached only when
                ' every step above succeeded, so a partial update is never written.
                doc.Save(String.Concat(Application.StartupPath, AppConstants.XMLCONFIG))
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Restart: kill every running instance, rewrite the addresses, then launch a new hidden
        ''' instance. The config is written before the launch, so the file is in place when the
        ''' process starts. WriteMachineAddressToSettings swallows its own errors, so the launch still happens when the write
        ''' failed.
        ''' </summary>
        Public Sub RestartRealTimeApp()
            Try
                ' When the global multicast flag is False this method does nothing: no process is
                ' killed and the config is not rewritten.
                If gblnMulticastSetting Then
                    Try
                        ' Stopping the running instances comes first, so that the launch below
                        ' does not add a second copy next to an old one.
                        KillRealTimeProcesses()
                        WriteMachineAddressToSettings()
                        ' The path is a plain concatenation of StartupPath and EXEREALTIMEAPP, so
                        ' the constant must supply its own leading path separator.
                        Dim proc As ProcessStartInfo = New ProcessStartInfo(Application.StartupPath + AppConstants.EXEREALTIMEAPP)
                        proc.WindowStyle = ProcessWindowStyle.Hidden
                        ' The returned Process is not kept, so this method does not follow the new
                        ' instance after launch.
                        Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(proc)
                    Catch ex As Exception
                        ' Launch or kill failures are logged with the READATLTIMEAPPLICATION
                        ' prefix and do not reach the caller.
                        Logger.WriteLog(IPAddressModule.READATLTIMEAPPLICATION + ex.Message)
                    End Try
                End If

            Catch ex As Exception
                ' The outer catch covers only the flag check itself, and it logs with the same
                ' prefix as the inner one.
                Logger.WriteLog(IPAddressModule.READATLTIMEAPPLICATION + ex.Message)

            End Try
        End Sub

        ''' <summary>
        ''' Rewrites the config on every call, then launches the executable only when no process
        ''' named REALTIMEPROCESS is found. A running instance is left as it is.
        ''' </summary>
        Public Sub StartRealTimeAppIfMissing()
            Try
                If gblnMulticastSetting Then
                    Try
                        ' The config is rewritten even when an instance is already running,
                        ' because the write comes before the process check.
                        WriteMachineAddressToSettings()
                        ' GetProcessesByName matches by process name on the local machine, so any
                        ' process with that name counts as running.
                        Dim processes() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(AppConstants.REALTIMEPROCESS)
                        ' One or more matches means nothing is started. The check and the start
                        ' are separate steps, so two quick calls can both see zero.
                        If processes.Length = 0 Then
                            Dim proc As ProcessStartInfo = New ProcessStartInfo(Application.StartupPath + AppConstants.EXEREALTIMEAPP)
                            proc.WindowStyle = ProcessWindowStyle.Hidden
                            Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(proc)
                        End If
                    Catch ex As Exception
                        ' The inner failures get their own log prefix here, unlike in
                        ' RestartRealTimeApp.
                        Logger.WriteLog(IPAddressModule.READATLTIMEAPPLICATIONWITHNOLOADERMODE + ex.Message)
                    End Try
                End If

            Catch ex As Exception
                ' A failure outside the inner block is logged with a different prefix from the
                ' inner one, so the log shows which level failed.
                Logger.WriteLog(IPAddressModule.READATLTIMEAPPLICATIONERROR + ex.Message)

            End Try
        End Sub

        ''' <summary>
        ''' Kills every process named REALTIMEPROCESS. Each kill has its own Try, so a process that
        ''' has already exited or cannot be stopped is logged with CALLREALTIMEAPPERROR and the loop
        ''' moves on to the next one.
        ''' </summary>
        Public Sub KillRealTimeProcesses()
            Dim processes() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(AppConstants.REALTIMEPROCESS)
            For Each proc As System.Diagnostics.Process In processes
                Try

                    ' Process.Kill requests termination and returns without waiting for the
                    ' process to exit.
                    proc.Kill()
                Catch ex As Exception
                    Logger.WriteLog(IPAddressModule.CALLREALTIMEAPPERROR + ex.Message)

                End Try
            Next
        End Sub

        ''' <summary>
        ''' The Integer literals are converted to the String return type, so callers get "1" or "2".
        ''' Contains is case-sensitive and tests the upper-cased gstrApplicationName, so STAPONL matches only its
        ''' upper-case form.
        ''' </summary>
        Private Function GetDefaultKeymap() As String
            ' This function has no Try, so a Nothing gstrApplicationName raises here and reaches
            ' the caller.
            If gstrApplicationName.ToUpper.Contains(AppConstants.STAPONL) Then
                Return 1
            Else
                Return 2
            End If
        End Function
#End Region

#Region "Fonts"
        ''' <summary>
        ''' Sets a new ARIALROUNDED Font of the given size, Regular or Bold depending on the branch,
        ''' on selected descendants of targetControl. An index that does not exist throws, and the
        ''' empty catch at the end swallows it. Fonts assigned before the failure stay, and the
        ''' remaining controls keep their old fonts. A control that matches no branch is left
        ''' unchanged.
        ''' </summary>
        Public Sub SetArialRoundedFont(ByVal targetControl As Control _
                        , decFontSize As Decimal)


            Try
                ' Container branch for TableLayoutPanel, cmpPanel, TabControl and cmpTabPage. Each
                ' direct child is sent to one of four cases, tested in order.
                If TypeOf targetControl Is TableLayoutPanel Or TypeOf targetControl Is cmpPanel Or
                    TypeOf targetControl Is TabControl Or TypeOf targetControl Is cmpTabPage Then
                    For counter As Integer = 0 To targetControl.Controls.Count - 1
                        ' Labels and buttons, including cmpButton, get Regular. The exclusion test
                        ' below reads the container's own Text, not the child's.
                        If TypeOf targetControl.Controls(counter) Is Label Or TypeOf targetControl.Controls(counter) Is Button Or TypeOf targetControl.Controls(counter) Is cmpButton Then
                            ' If the container's Text contains any of SPREADS, ARBITRAGE, STRATEGY
                            ' or PAIRTRADE, its labels and buttons keep their current font.
                            If Not targetControl.Text.Contains(StringConstants.SPREADS) AndAlso Not targetControl.Text.Contains(StringConstants.ARBITRAGE) AndAlso Not targetControl.Text.Contains(StringConstants.STRATEGY) AndAlso Not targetControl.Text.Contains(StringConstants.PAIRTRADE) Then
                                targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                            End If
                        ElseIf targetControl.Controls(counter).Name.Contains(StringConstants.L1L2) Then
                            ' For a child whose Name contains L1L2, the font goes to that child's
                            ' second child (index 1), not to the child itself.
                            targetControl.Controls(counter).Controls(1).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                        ElseIf targetControl.Name.Contains(StringConstants.MYMARKETTAB) Then
                            ' MYMARKETTAB is tested on the container's Name. When it matches, each
                            ' remaining child gets Bold.
                            targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Bold)
                        Else

                            ' For whichever child reaches this case, the fonts are set on the
                            ' children of the container's first child (Controls(0)). The same
                            ' subtree can therefore be set more than once, with the same result.
                            If (Not targetControl.Text.Contains(StringConstants.ADVONLY)) Then
                                For index As Integer = 0 To targetControl.Controls(0).Controls.Count - 1
                                    targetControl.Controls(0).Controls(index).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)

                                Next
                            ElseIf (targetControl.Text.Contains(StringConstants.ADVONLY)) Then
                                ' When the Text contains ADVONLY, the target is three levels down:
                                ' Controls(0), then its second child, then that child's first
                                ' child.
                                For index As Integer = 0 To targetControl.Controls(0).Controls(1).Controls(0).Controls.Count - 1
                                    targetControl.Controls(0).Controls(1).Controls(0).Controls(index).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                Next
                            End If

                        End If

                    Next

                ElseIf TypeOf targetControl Is cmpForm Then
                    If targetControl.Text.Contains(AppConstants.BUYSELL) Then
                        ' BUYSELL forms: the three children at Controls(0).Controls(2), indexes 0
                        ' to 2. Index 1 sits one level deeper, and all of its grandchildren get
                        ' Regular.
                        For index = 0 To 2
                            Dim labelControl As Control
                            If index = 1 Then
                                For macroIndex = 0 To targetControl.Controls(0).Controls(2).Controls(index).Controls(0).Controls.Count - 1
                                    For macroIndex1 = 0 To targetControl.Controls(0).Controls(2).Controls(index).Controls(0).Controls(macroIndex).Controls.Count - 1
                                        targetControl.Controls(0).Controls(2).Controls(index).Controls(0).Controls(macroIndex).Controls(macroIndex1).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED _
                                                                                                , Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                    Next
                                Next
                            Else
                                For macroIndex = 0 To targetControl.Controls(0).Controls(2).Controls(index).Controls.Count - 1
                                    For macroIndex1 = 0 To targetControl.Controls(0).Controls(2).Controls(index).Controls(macroIndex).Controls.Count - 1
                                        ' For indexes 0 and 2, each grandchild is held so its Name
                                        ' can be tested before the font is chosen.
                                        labelControl = targetControl.Controls(0).Controls(2).Controls(index).Controls(macroIndex).Controls(macroIndex1)

                                        ' Exact name match. These five labels get Bold, and every
                                        ' other control at this depth gets Regular.
                                        If labelControl.Name = "Sell_Label" Or labelControl.Name = "Bid_Label" Or labelControl.Name = "Offer_Label" _
                                            Or labelControl.Name = "Buy_Label" Or labelControl.Name = "Asked_Label" Then
                                            targetControl.Controls(0).Controls(2).Controls(index).Controls(macroIndex).Controls(macroIndex1).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED _
                                                                                            , Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Bold)
                                        Else
                                            targetControl.Controls(0).Controls(2).Controls(index).Controls(macroIndex).Controls(macroIndex1).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED _
                                                                                            , Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                        End If

                                    Next
                                Next
                            End If

                        Next
                    ElseIf targetControl.Text.Contains(StringConstants.ARBITRAGE) Then
                        ' ARBITRAGE forms: only the Label children of the first two children of
                        ' Controls(1).Controls(0) are set, all in Bold. Other control types keep
                        ' their fonts.
                        For outer As Integer = 0 To 1
                            For index = 0 To targetControl.Controls(1).Controls(0).Controls(outer).Controls.Count - 1

                                If TypeOf targetControl.Controls(1).Controls(0).Controls(outer).Controls(index) Is Label Then
                                    targetControl.Controls(1).Controls(0).Controls(outer).Controls(index).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Bold)
                                End If
                            Next
                        Next

                    ElseIf targetControl.Text.Contains(StringConstants.CURRENCYCONVERTER) Then
                        ' CURRENCYCONVERTER: every direct child of Controls(0) is set first,
                        ' including the child at index 7.
                        For counter As Integer = 0 To targetControl.Controls(0).Controls.Count - 1
                            targetControl.Controls(0).Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                        Next
                        ' Then the contents of that eighth child (index 7) are set, so both the
                        ' child and its own children end up with the new font.
                        For index = 0 To targetControl.Controls(0).Controls(7).Controls.Count - 1
                            targetControl.Controls(0).Controls(7).Controls(index).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED _
                                                                            , Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                        Next
                    ElseIf targetControl.Text.Contains(StringConstants.INVESTMENTCALCULATOR) Or targetControl.Text.Contains(StringConstants.LOANCALCULATOR) Or targetControl.Text.Contains(StringConstants.RATETYPES) Or targetControl.Text.Contains(StringConstants.EQUITYRISKPREMIUM) Then
                        ' The four calculator and report-type texts: only the direct children of
                        ' Controls(0) are set, not their descendants.
                        For counter As Integer = 0 To targetControl.Controls(0).Controls.Count - 1
                            targetControl.Controls(0).Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                        Next

                    ElseIf targetControl.Text.Contains(StringConstants.COMPOUNDINTERESTREPORT) Or targetControl.Text.Contains(StringConstants.CAGRREPORT) Or targetControl.Text.Contains(StringConstants.LOANREPORT) Or targetControl.Text.Contains(StringConstants.STYLEBOX) Then
                        ' These report forms and STYLEBOX take the font on their direct children
                        ' only.
                        For counter As Integer = 0 To targetControl.Controls.Count - 1
                            targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                        Next
                    ElseIf targetControl.Text.Contains(StringConstants.STUDIESININDICATORS) Then
                        ' STUDIESININDICATORS: the first eight children of Controls(0) must exist.
                        ' In each one, only GroupBox, CheckBox and Label children are set, and a
                        ' GroupBox's own contents are not visited.
                        For index1 = 0 To 7

                            For index = 0 To targetControl.Controls(0).Controls(index1).Controls.Count - 1
                                If TypeOf targetControl.Controls(0).Controls(index1).Controls(index) Is GroupBox Or TypeOf targetControl.Controls(0).Controls(index1).Controls(index) Is CheckBox Or TypeOf targetControl.Controls(0).Controls(index1).Controls(index) Is Label Then
                                    targetControl.Controls(0).Controls(index1).Controls(index).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                End If
                            Next
                        Next
                    ElseIf targetControl.Text.Contains(StringConstants.PROFILEDIALOG) Then
                        ' PROFILEDIALOG: the children of the first four children of Controls(2)
                        ' are set, and then the whole Controls(0) control.
                        For index As Integer = 0 To 3
                            For indexj As Integer = 0 To targetControl.Controls(2).Controls(index).Controls.Count - 1
                                targetControl.Controls(2).Controls(index).Controls(indexj).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                            Next

                        Next
                        ' This is set on Controls(0) itself, not on its children.
                        targetControl.Controls(0).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                    ElseIf targetControl.Text.Contains(AppConstants.BLOOMBERG) Then
                        ' BLOOMBERG: the children of the first three children of
                        ' Controls(0).Controls(0).
                        For macroIndex = 0 To 2
                            For macroIndex1 = 0 To targetControl.Controls(0).Controls(0).Controls(macroIndex).Controls.Count - 1
                                targetControl.Controls(0).Controls(0).Controls(macroIndex).Controls(macroIndex1).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED _
                                                                                                , Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                            Next
                        Next
                    ElseIf targetControl.Name = BOXREGULAR Then
                        ' Matched by Name against BOXREGULAR. A cmpPanel child passes the font to
                        ' its own children and is not set itself; any other child is set directly.
                        For counter As Integer = 0 To targetControl.Controls.Count - 1
                            If TypeOf targetControl.Controls(counter) Is cmpPanel Then
                                For innerCounter As Integer = 0 To targetControl.Controls(counter).Controls.Count - 1
                                    targetControl.Controls(counter).Controls(innerCounter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                Next
                            Else
                                targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                            End If
                        Next
                    ElseIf targetControl.Text = AppConstants.SLIPPANEL Then
                        ' Exact Text match on SLIPPANEL, using the same panel-or-direct rule one
                        ' level down, under Controls(0).
                        For counter As Integer = 0 To targetControl.Controls(0).Controls.Count - 1
                            If TypeOf targetControl.Controls(0).Controls(counter) Is cmpPanel Then
                                For innerCounter As Integer = 0 To targetControl.Controls(0).Controls(counter).Controls.Count - 1
                                    targetControl.Controls(0).Controls(counter).Controls(innerCounter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                Next
                            Else
                                targetControl.Controls(0).Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                            End If
                        Next
                    ElseIf targetControl.Text = AppConstants.OFFALIAS Then
                        ' OFFALIAS: every direct child is set except the one whose Name equals
                        ' BASS.
                        For counter As Integer = 0 To targetControl.Controls.Count - 1
                            If Not targetControl.Controls(counter).Name = AppConstants.BASS Then
                                targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                            End If
                        Next
                    ElseIf targetControl.Name = AppConstants.EMAILPREFERENCES Then
                        ' EMAILPREFERENCES is matched by Name, and only the second child (index 1)
                        ' is set.
                        targetControl.Controls(1).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                    ElseIf targetControl.Text = AppConstants.PERSONALINFORMATION Then
                        For counter As Integer = 0 To targetControl.Controls.Count - 1
                            ' PERSONALINFORMATION: every direct child gets Regular.
                            targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                        Next
                    ElseIf targetControl.Text = AppConstants.APPLYMETALCARD Then
                        For counter As Integer = 0 To targetControl.Controls.Count - 1
                            ' APPLYMETALCARD: every direct child gets Regular.
                            targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                        Next
                    ElseIf targetControl.Text = AppConstants.PSUSRECGOVTINDTXFORMS Then
                        ' Only the contents of GroupBox children are set. Direct children of any
                        ' other type keep their fonts.
                        For counter As Integer = 0 To targetControl.Controls.Count - 1
                            If TypeOf targetControl.Controls(counter) Is System.Windows.Forms.GroupBox Then
                                For innerCounter As Integer = 0 To targetControl.Controls(counter).Controls.Count - 1
                                    targetControl.Controls(counter).Controls(innerCounter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                Next
                            End If
                        Next
                    ElseIf targetControl.Name = AppConstants.EULADIALOG Then
                        ' EULADIALOG: two separate type tests. A cmpPanel gets its children set,
                        ' and a cmpCheckbox is set itself.
                        For counter As Integer = 0 To targetControl.Controls.Count - 1
                            If TypeOf targetControl.Controls(counter) Is cmpPanel Then
                                For innerCounter As Integer = 0 To targetControl.Controls(counter).Controls.Count - 1
                                    targetControl.Controls(counter).Controls(innerCounter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                                Next
                            End If
                            If TypeOf targetControl.Controls(counter) Is cmpCheckbox Then
                                targetControl.Controls(counter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Regular)
                            End If
                        Next
                    ElseIf targetControl.Name = Constants.ChartingConstants.ALARMPANEL Then
                        ' ALARMPANEL is matched by Name. Only the Label controls inside cmpPanel
                        ' children of Controls(0) are set, in Bold.
                        For counter As Integer = 0 To targetControl.Controls(0).Controls.Count - 1
                            If TypeOf targetControl.Controls(0).Controls(counter) Is cmpPanel Then
                                For innerCounter As Integer = 0 To targetControl.Controls(0).Controls(counter).Controls.Count - 1
                                    If TypeOf targetControl.Controls(0).Controls(counter).Controls(innerCounter) Is Label Then
                                        targetControl.Controls(0).Controls(counter).Controls(innerCounter).Font = New System.Drawing.Font(SingleConstants.ARIALROUNDED, Convert.ToSingle(decFontSize), System.Drawing.FontStyle.Bold)
                                    End If
                                Next
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception

            End Try

        End Sub

#Region "Class for Ancillary Functions"
        Partial Public Class ep
            ''' <summary>
            ''' Backing field for 퀫. It stays Nothing until that setter runs, because the
            ''' constructor does not assign it.
            ''' </summary>
            Private 큋퀆 As String
            ''' <summary>
            ''' Backing field for 퀘, Nothing until its setter is first called.
            ''' </summary>
            Private 큋큠 As String
            ''' <summary>
            ''' Backing field for 퀈, Nothing until its setter is first called.
            ''' </summary>
            Private 큋쿾 As String
            ''' <summary>
            ''' Created in the constructor, so it is non-Nothing on any instance built with New().
            ''' </summary>
            Private 큋퀤 As System.Text.StringBuilder

            ''' <summary>
            ''' Sets the listed properties to DEFAULTTEXT and creates the builder. The three backing
            ''' fields above are not touched, so their getters return Nothing until first assigned.
            ''' </summary>
            Public Sub New()
                큕 = Constants.AppConstants.DEFAULTTEXT
                퀀 = Constants.AppConstants.DEFAULTTEXT
                큓 = Constants.AppConstants.DEFAULTTEXT
                퀂 = Constants.AppConstants.DEFAULTTEXT
                클 = Constants.AppConstants.DEFAULTTEXT
                큞 = Constants.AppConstants.DEFAULTTEXT
                큣 = Constants.AppConstants.DEFAULTTEXT
                쿼 = Constants.AppConstants.DEFAULTTEXT
                큵 = Constants.AppConstants.DEFAULTTEXT
                큃 = Constants.AppConstants.DEFAULTTEXT
                퀵 = Constants.AppConstants.DEFAULTTEXT
                퀏 = Constants.AppConstants.DEFAULTTEXT
                퀐 = Constants.AppConstants.DEFAULTTEXT
                큺 = Constants.AppConstants.DEFAULTTEXT
                큲 = Constants.AppConstants.DEFAULTTEXT
                퀭 = Constants.AppConstants.DEFAULTTEXT
                퀲 = Constants.AppConstants.DEFAULTTEXT
                퀷 = Constants.AppConstants.DEFAULTTEXT
                큨 = Constants.AppConstants.DEFAULTTEXT
                큜 = Constants.AppConstants.DEFAULTTEXT
                퀰 = Constants.AppConstants.DEFAULTTEXT
                큊 = Constants.AppConstants.DEFAULTTEXT
                큰 = Constants.AppConstants.DEFAULTTEXT
                퀯 = Constants.AppConstants.DEFAULTTEXT
                큸 = Constants.AppConstants.DEFAULTTEXT
                큋퀤 = New System.Text.StringBuilder()
            End Sub
            Public Property 큕() As String
            ''' <summary>
            ''' The setter replaces a value equal to the result of 퀙() with DEFAULTTEXT and stores
            ''' anything else unchanged; the getter returns the stored field.
            ''' </summary>
            Public Property 퀫() As String
                Get
                    Return 큋퀆
                End Get
                Set(ByVal value As String)
                    If value = 퀙() Then
                        큋퀆 = Constants.AppConstants.DEFAULTTEXT
                    Else
                        큋퀆 = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Same rule as 퀫: a value equal to the result of 퀙() is stored as DEFAULTTEXT, and any
            ''' other value is kept as given.
            ''' </summary>
            Public Property 퀘() As String
                Get
                    Return 큋큠
                End Get
                Set(ByVal value As String)
                    If value = 퀙() Then
                        큋큠 = Constants.AppConstants.DEFAULTTEXT
                    Else
                        큋큠 = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Same rule again, applied to its own field: a value equal to the result of 퀙()
            ''' becomes DEFAULTTEXT.
            ''' </summary>
            Public Property 퀈() As String
                Get
                    Return 큋쿾
                End Get
                Set(ByVal value As String)
                    If value = 퀙() Then
                        큋쿾 = Constants.AppConstants.DEFAULTTEXT
                    Else
                        큋쿾 = value
                    End If
                End Set
            End Property
            Public Property 퀀() As String
            Public Property 큓() As String
            Public Property 퀂() As String
            Public Property 클() As String

        End Class


#End Region


#End Region


#Region "Public Calculations"
#End Region

#Region "Private Calculations"
#End Region


#Region "Methods For Tab Control Adjustment & Sizing"

#End Region

    End Module

End Namespace
