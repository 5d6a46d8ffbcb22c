' Puts keyboard shortcut text into the headers of ribbon menu items by matching each item's Uid
' against the keys of a Hashtable. AssignShortCut runs one of two passes over the same nineteen
' item containers, in the same order. The first pass appends a formatted shortcut to whatever
' header is showing. The later pass cuts each matched header back to its first _selectedTabIndex
' characters, a field shared with the rest of UserControl1, and then adds the new text. Both
' passes build the label from the composite format returned by Constants.ConstantsUI.Header. A
' failure anywhere inside the passes stops all further relabelling, is logged and is not rethrown.
#Region "Imports"

Imports System.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon

#End Region

Partial Public Class UserControl1
    Inherits UserControl

#Region "Methods"

    ''' <summary>
    ''' Writes the shortcut text from pobjMenuColl into the headers of the ribbon menu items whose
    ''' Uid equals an entry's key. Keys are compared by their ToString form, and values supply the
    ''' shortcut text. Items whose Uid matches no key keep their header.
    ''' </summary>
    Public Sub AssignShortCut(ByVal pobjMenuColl As Hashtable, ByVal pblnIsFirstAttemp As Boolean)

        ' The format string used by both passes is read before the Try, so an exception from
        ' Header() reaches the caller instead of the log. It is a composite format with the header
        ' as argument 0 and the shortcut as argument 1. A placeholder index above 1 makes
        ' String.Format throw, and the Catch logs that.
        Dim strHeaderText As String = Constants.ConstantsUI.Header()

        ' Everything from the null check to the last container loop sits inside this Try. A
        ' failure at any item therefore abandons the rest of the walk: the current entry's
        ' remaining containers and every entry still to come in the Hashtable.
        Try

            ' A null collection returns without logging anything. An empty one runs no loop body
            ' and changes no header.
            If pobjMenuColl Is Nothing Then Return

            ' True formats the headers as they stand. False rebuilds each matched header from its
            ' first _selectedTabIndex characters, which means the False pass depends on that count
            ' marking where the shortcut starts.
            If pblnIsFirstAttemp Then

                ' Each entry is checked against every menu below, so one key can relabel items in
                ' several menus. The work grows as the number of entries times the total number of
                ' menu items.
                For Each objEntry As DictionaryEntry In pobjMenuColl

                    ' Each container field is cast before its Items are read. A field holding
                    ' another type throws on the cast, and a field that is Nothing throws on
                    ' Items. Either way the method ends through the Catch. VB evaluates the upper
                    ' bound once, when the loop starts. For an empty menu that bound is -1, so the
                    ' body never runs.
                    For intFileCounter As Integer = 0 To CType(Me.RbtnApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        ' The item is held as Object because a container can hold separators or
                        ' other elements. The casts in the test below decide whether such an item
                        ' is accepted or makes the method stop.
                        Dim objFile As Object = CType(Me.RbtnApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' Items are matched by comparing their Uid with the key's string form.
                        ' Every item in the menu must cast to Control, even one that does not
                        ' match. A matching item must also be a RibbonApplicationMenuItem. A
                        ' failed cast ends the whole method through the Catch, so relabels made
                        ' before it stay in place and later ones are not made.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then
                            ' The current header is format argument 0, so this pass builds on
                            ' whatever the label already shows. A second call with
                            ' pblnIsFirstAttemp True formats the label again on top of the first
                            ' result. Argument 1 is the entry's value with each Comma turned into
                            ' CommaWithSpace, then wrapped in OpenCurlyBrace and CloseCurlyBrace,
                            ' and finally stripped of every UnderScore. That stripping runs after
                            ' the wrapping, so it also covers the brace constants, but it never
                            ' touches the original header. A null value throws on ToString, and
                            ' the Catch logs it.
                            CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                            ' This stops at the first item in this menu with the matching Uid. The
                            ' menus scanned after the next one have no Exit For, so every item in
                            ' them that carries the Uid is relabeled.
                            Exit For
                        End If
                    Next

                    ' AddInsRibbonApplicationMenu is the second of only two containers in this
                    ' pass that stop at their first matching item. Every container after it
                    ' relabels all of its items that carry the key's Uid.
                    For intFileCounter As Integer = 0 To CType(Me.AddInsRibbonApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.AddInsRibbonApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' Hashtable keys are unique as objects, but two different keys can share a
                        ' string form, such as the Integer 1 and the String "1". Both would then
                        ' match the same item, which would be formatted twice, in an order the
                        ' Hashtable does not define.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then
                            ' Worked example of argument 1: a value made of parts A and B joined
                            ' by Comma becomes OpenCurlyBrace, A, CommaWithSpace, B and
                            ' CloseCurlyBrace, in that order. Every UnderScore is then removed
                            ' from that whole text, so an underscore inside A or B disappears from
                            ' the label.
                            CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                            ' This leaves only the AddInsRibbonApplicationMenu scan. The same
                            ' entry still goes on to RbtnTextboxApplicationMenu and each later
                            ' container.
                            Exit For
                        End If
                    Next

                    ' From this container on, the single-line If statements have no Exit For.
                    ' Every item is read even after a match, so a cast that fails on a later item
                    ' is still reached.
                    For intFileCounter As Integer = 0 To CType(Me.RbtnTextboxApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        ' The container is cast again on each iteration. Relabelling changes only
                        ' a Header, not the Items collection, so the indices fixed at loop start
                        ' stay valid.
                        Dim objFile As Object = CType(Me.RbtnTextboxApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' The match test and the header expression are the same as in the AddIns
                        ' loop. A change to the shortcut format has to be repeated in each of the
                        ' nineteen copies of this pass.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    ' This group is cast only to ItemsControl, yet a matching item is still cast
                    ' to RibbonApplicationMenuItem. Any item here whose Uid appears as a key must
                    ' therefore be of that type.
                    For intFileCounter As Integer = 0 To CType(Me.RbtnLayoutTextButtonGroup, ItemsControl).Items.Count - 1

                        ' An ItemsControl may hold plain data objects as well as elements. A
                        ' string or data item in this group makes the cast to Control throw, even
                        ' though it could never match.
                        Dim objFile As Object = CType(Me.RbtnLayoutTextButtonGroup, ItemsControl).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    ' RbtnFormatTextSplitButtonGroup is also read only as an ItemsControl. Every
                    ' item must cast to Control, and a matching one must also be a
                    ' RibbonApplicationMenuItem.
                    For intFileCounter As Integer = 0 To CType(Me.RbtnFormatTextSplitButtonGroup, ItemsControl).Items.Count - 1
                        Dim objFile As Object = CType(Me.RbtnFormatTextSplitButtonGroup, ItemsControl).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    ' The remaining containers of this pass are all cast to RibbonApplicationMenu.
                    ' Any of these fields that holds another type stops the method at that point
                    ' with a logged message.
                    For intFileCounter As Integer = 0 To CType(Me.RbtnSmartArtApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnSmartArtApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnMainShapesMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnMainShapesMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' A second item in this menu with the same Uid is relabeled too, with the
                        ' same text. That is true of every container that uses a single-line If.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnFlowChartFrequentlyUsedApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnFlowChartFrequentlyUsedApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' In this pass each relabel reads the header as it is at that moment. If
                        ' two entries reach the same item, the second wraps its text around the
                        ' result of the first.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnFlowChartTextboxApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnFlowChartTextboxApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnFlowChartMainApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnFlowChartMainApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' The header is passed to String.Format as an Object. Whatever it holds is
                        ' turned into text by the format, so a header that is not a string ends up
                        ' as that object's string form.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnMicsApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnMicsApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnMicsTextboxApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnMicsTextboxApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' A null entry value throws at ToString inside this expression, before the
                        ' assignment. The item keeps its old header, and no later container is
                        ' reached for any entry.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOutlookExtractEmailApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOutlookExtractEmailApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' The Outlook containers follow the Mics ones in both passes. Items they
                        ' share with earlier containers by Uid are relabeled in each container
                        ' where they appear, because every container is scanned on its own.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOutlookInsertElementsApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOutlookInsertElementsApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOutlookUtilitiesApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOutlookUtilitiesApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' A matching item that is a Control but not a RibbonApplicationMenuItem
                        ' passes the Uid test and then fails the second cast, which stops the
                        ' method here.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersInsertElementsApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersInsertElementsApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersUtilitiesApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersUtilitiesApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' The match compares strings with the = operator, which under the default
                        ' Option Compare Binary is case-sensitive. A key that differs from a Uid
                        ' only in letter case does not match.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersImportFromExcelApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersImportFromExcelApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersMergeToWordApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersMergeToWordApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' This is the last container for the current entry. The outer For Each
                        ' then moves to the next Hashtable entry and starts again at
                        ' RbtnApplicationMenu.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header, (Constants.ConstantsUI.OpenCurlyBrace() + objEntry.Value.ToString().Replace(Constants.ConstantsUI.Comma(), Constants.ConstantsUI.CommaWithSpace()) + Constants.ConstantsUI.CloseCurlyBrace()).Replace(Constants.ConstantsUI.UnderScore(), Constants.ConstantsUI.BlankString()))
                    Next

                Next

            Else

                ' On later passes every entry is again matched by Uid against the menus' items.
                ' The value goes into the format unchanged: unlike the first pass, it is not
                ' wrapped in OpenCurlyBrace and CloseCurlyBrace, and its Comma and UnderScore are
                ' not replaced. RbtnOthersInsertElementsApplicationMenu and
                ' RbtnOthersUtilitiesApplicationMenu are visited here as well.
                For Each objEntry As DictionaryEntry In pobjMenuColl

                    ' The later pass visits the containers in the same order as the first. A
                    ' container added to only one of the two lists gets shortcut text in that pass
                    ' alone.
                    For intFileCounter As Integer = 0 To CType(Me.RbtnApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' This is the same Uid test as in the first pass, so every item must still
                        ' cast to Control, whether or not it matches.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then
                            ' Keeps only the first _selectedTabIndex characters of the current
                            ' header and formats that start with the new shortcut, so everything
                            ' past that count is replaced. For example, with _selectedTabIndex = 5
                            ' a 13-character header keeps characters 0 to 4 and drops the other 8.
                            ' Substring throws if the header is shorter than _selectedTabIndex or
                            ' the index is negative, and a null header throws on ToString. Either
                            ' way the Catch logs it, and all remaining entries and menus are left
                            ' as they are.
                            CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                            ' This ends only the RbtnApplicationMenu scan. As in the first pass,
                            ' this container and AddInsRibbonApplicationMenu are the only two that
                            ' stop at their first match.
                            Exit For
                        End If
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.AddInsRibbonApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.AddInsRibbonApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then
                            ' Worked example with _selectedTabIndex at its initial value of 35: a
                            ' 48-character header keeps characters 0 to 34, and the other 13 are
                            ' replaced by the formatted value. A header of 34 or fewer characters
                            ' throws here.
                            CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                            Exit For
                        End If
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnTextboxApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnTextboxApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' The Header is an Object, so ToString gives its text only when it holds a
                        ' string. For other content the Substring is taken from that object's
                        ' string form.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnLayoutTextButtonGroup, ItemsControl).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnLayoutTextButtonGroup, ItemsControl).Items(intFileCounter)

                        ' Substring and String.Format both run before the assignment. A throw for
                        ' this item therefore leaves its header as it was, while relabels made
                        ' earlier in the walk stay in place.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnFormatTextSplitButtonGroup, ItemsControl).Items.Count - 1
                        Dim objFile As Object = CType(Me.RbtnFormatTextSplitButtonGroup, ItemsControl).Items(intFileCounter)

                        ' In this pass the new text does not depend on what followed the kept
                        ' prefix. Calling the pass twice with the same collection gives the same
                        ' label both times, provided the kept prefix itself was left alone.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnSmartArtApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnSmartArtApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' Without an Exit For, each item here that carries the key's Uid is cut
                        ' and reformatted on its own. Each such header must be long enough for the
                        ' Substring.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnMainShapesMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnMainShapesMenu, RibbonApplicationMenu).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnFlowChartFrequentlyUsedApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnFlowChartFrequentlyUsedApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' The prefix is counted in characters of the current header. A shorter
                        ' original label plus a short first-pass shortcut can end up below
                        ' _selectedTabIndex characters and make this line throw.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnFlowChartTextboxApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnFlowChartTextboxApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnFlowChartMainApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnFlowChartMainApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' Unlike the first pass, the entry's value goes in with its own Comma and
                        ' UnderScore characters intact. Any cleaning of the value has to be done
                        ' by the caller before this pass.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnMicsApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnMicsApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnMicsTextboxApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnMicsTextboxApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)

                        ' The key is turned into a string once per item compared, and the Uid once
                        ' per item as well. The number of string conversions grows with entries
                        ' times items.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOutlookExtractEmailApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOutlookExtractEmailApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' The value is passed through ToString as it is, so a null value throws
                        ' here just as in the first pass, and the Catch logs it.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOutlookInsertElementsApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOutlookInsertElementsApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOutlookUtilitiesApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOutlookUtilitiesApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' The Outlook and Others containers are matched with the same rule as the
                        ' earlier ones. No container in this pass treats separators differently,
                        ' so each of its items must cast to Control.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersInsertElementsApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersInsertElementsApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersUtilitiesApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersUtilitiesApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' If the format string has fewer placeholders than two, the extra argument
                        ' is ignored by String.Format. The label then shows only what the format
                        ' actually uses.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersImportFromExcelApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersImportFromExcelApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' A throw in this loop ends the method after all earlier containers for
                        ' this entry have already been relabeled. It also ends it before any later
                        ' entry is touched.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                    For intFileCounter As Integer = 0 To CType(Me.RbtnOthersMergeToWordApplicationMenu, RibbonApplicationMenu).Items.Count - 1

                        Dim objFile As Object = CType(Me.RbtnOthersMergeToWordApplicationMenu, RibbonApplicationMenu).Items(intFileCounter)
                        ' This is the last container of the later pass. After it the next entry
                        ' starts again at RbtnApplicationMenu. When the entries run out, the
                        ' method returns without logging anything.
                        If objEntry.Key.ToString() = CType(objFile, Control).Uid.ToString() Then CType(objFile, RibbonApplicationMenuItem).Header = String.Format(strHeaderText, CType(objFile, RibbonApplicationMenuItem).Header.ToString().Substring(0, _selectedTabIndex), objEntry.Value.ToString())
                    Next

                Next

            End If

        Catch ex As Exception
            ' Only the message is logged, joined to ExceptionString. The exception is not
            ' rethrown, so the caller cannot tell a partial relabel from a complete one.
            Infrastructure.Logger.WriteLog(Constants.ConstantsUI.ExceptionString() + ex.Message())
        End Try

    End Sub

#End Region

End Class
