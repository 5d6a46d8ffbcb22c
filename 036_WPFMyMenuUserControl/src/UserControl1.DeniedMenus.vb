' Shows or collapses menu entries according to a list of denied numeric ids, in one pass per call.
' Each source list box holds controls whose Uid carries an id. Every such control is collapsed
' when its id is in the list and made visible otherwise. Each decision is then copied to one item
' in a paired list box, found by rewriting the source control's Name through resource strings and
' matching it against the names there. Several source lists share one paired list, so the order of
' the blocks decides which verdict a shared item ends up with. Nothing is stored between calls:
' each call recomputes visibility from its argument alone.
Imports System.Windows.Controls
Imports System.Windows
Imports System.Collections

Partial Public Class UserControl1
    Inherits UserControl


    ''' <summary>
    ''' Expects an ArrayList of boxed Integer ids. Every source item in every block is given a
    ''' visibility, so visibility is reset on each call; for example, an empty list makes every
    ''' source item visible, except in the first block (see its Else branch). A Nothing argument
    ''' fails at the Sort call before any control changes.
    ''' </summary>
    Public Sub CollapsedbasedonDynamic(pstrid As ArrayList)
        ' One shared scratch variable; every block overwrites it before reading it, so no value
        ' carries over from one block to the next.
        Dim strControlName As String

        ' ArrayList.Sort reorders the caller's list in place, and all elements must be comparable
        ' with each other or it throws. The Contains checks below scan the whole list linearly,
        ' whatever its order.
        pstrid.Sort()

        'For Management Menu
        For i As Integer = 0 To Me.lstMngFiles.Items.Count - 1
            ' Assigning the Object from Items to a Control variable converts it, so every item in
            ' these list boxes must be a Control (or derived) for the loop to run. Items are
            ' visited in index order.
            Dim ctrlstmnf As Control = Me.lstMngFiles.Items(i)
            ' AndAlso short-circuits, so CInt never sees a blank or whitespace Uid; such items
            ' fall to the Else branch and count as not denied. A non-numeric Uid makes CInt throw.
            ' Contains compares with Equals on boxed values, so an id stored as a String or Long
            ' never equals the boxed Integer from CInt. Example: with pstrid = {12}, Uid "12"
            ' collapses the item, while Uid "7" or "" shows it.
            If Not String.IsNullOrWhiteSpace(ctrlstmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlstmnf.Uid)) Then
                ' Collapsed removes the item from layout entirely, instead of leaving an empty
                ' gap.
                ctrlstmnf.Visibility = Visibility.Collapsed

                ' Only this block rewrites names with e_str; every later block uses a_str. The
                ' result is the Name looked for in lstMenuItems.
                strControlName = ctrlstmnf.Name.Replace(My.Resources.n_str, My.Resources.e_str)
                ' Linear search of the paired list; if no item has the rewritten name, the paired
                ' list is left untouched for this source item.
                For k As Integer = 0 To Me.lstMenuItems.Items.Count - 1
                    Dim ctrlscbi As Control = Me.lstMenuItems.Items(k)
                    ' Only this block compares names case-insensitively, by upper-casing both
                    ' sides; every later block needs an exact, case-sensitive match.
                    If ctrlscbi.Name.ToUpper = strControlName.ToUpper Then
                        ctrlscbi.Visibility = Visibility.Collapsed
                        ' Stops at the first match, so only one paired item follows each source
                        ' item even if names repeat.
                        Exit For
                    End If
                Next
            Else
                ' The rewritten name is computed before the item's own visibility is set here,
                ' because it also acts as a guard.
                strControlName = ctrlstmnf.Name.Replace(My.Resources.n_str, My.Resources.e_str)
                ' Only this block has this guard: if the rewritten name is empty or only spaces,
                ' neither the item nor a paired item is touched, so an item collapsed by an
                ' earlier call stays collapsed even though its id is no longer denied.
                If Not String.IsNullOrEmpty(strControlName.Trim) Then
                    ctrlstmnf.Visibility = Visibility.Visible

                    ' Same first-match, case-insensitive lookup as the collapse path, now
                    ' restoring the paired item.
                    For k As Integer = 0 To Me.lstMenuItems.Items.Count - 1
                        Dim ctrlscbi As Control = Me.lstMenuItems.Items(k)
                        If ctrlscbi.Name.ToUpper = strControlName.ToUpper Then
                            ctrlscbi.Visibility = Visibility.Visible
                            Exit For
                        End If
                    Next
                End If
            End If
        Next i

        ' Each block from here on follows the same pattern with an a_str rewrite and exact name
        ' match. The items of lstAdmnFiles pair with lstFndMenuItems, which lstMngOthFiles and
        ' lstMngAdnFiles also update later in this method.
        For j As Integer = 0 To Me.lstAdmnFiles.Items.Count - 1
            Dim ctradmn As Control = Me.lstAdmnFiles.Items(j)
            ' Same denied-id test as above: blank Uid means allowed, and a non-numeric Uid throws.
            If Not String.IsNullOrWhiteSpace(ctradmn.Uid) AndAlso pstrid.Contains(CInt(ctradmn.Uid)) Then
                ctradmn.Visibility = Visibility.Collapsed

                ' The lookup name is the source name with n_str replaced by a_str; if n_str does
                ' not occur, the name is unchanged and must match a paired item exactly.
                strControlName = ctradmn.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For k As Integer = 0 To Me.lstFndMenuItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstFndMenuItems.Items(k)
                    ' Plain = on strings, so the match is case-sensitive.
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' No blank-name guard here, so an allowed item is always made visible, even when
                ' no paired item matches.
                ctradmn.Visibility = Visibility.Visible

                ' Recomputed in this branch, because strControlName may still hold the previous
                ' item's name.
                strControlName = ctradmn.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For k As Integer = 0 To Me.lstFndMenuItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstFndMenuItems.Items(k)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next j

        ' Items of lstFAMngFiles pair with lstFAFirstDec; no other block writes that list.
        For q As Integer = 0 To Me.lstFAMngFiles.Items.Count - 1
            Dim ctrlstmnf As Control = Me.lstFAMngFiles.Items(q)
            If Not String.IsNullOrWhiteSpace(ctrlstmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlstmnf.Uid)) Then
                ctrlstmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlstmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For p As Integer = 0 To Me.lstFAFirstDec.Items.Count - 1
                    Dim ctrlscbi As Control = Me.lstFAFirstDec.Items(p)
                    If ctrlscbi.Name = strControlName Then
                        ctrlscbi.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ' In this branch the name is computed before the visibility is set; the order
                ' makes no difference, because Name is not changed.
                strControlName = ctrlstmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                ctrlstmnf.Visibility = Visibility.Visible

                For p As Integer = 0 To Me.lstFAFirstDec.Items.Count - 1
                    Dim ctrlscbi As Control = Me.lstFAFirstDec.Items(p)
                    If ctrlscbi.Name = strControlName Then
                        ctrlscbi.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next q

        ' Items of lstFAFiles pair with lstotheritems, which lstOtherFiles and lstOtherADNFiles
        ' also write later; when source items from different blocks map to the same name, the last
        ' block to run decides.
        For r As Integer = 0 To Me.lstFAFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.lstFAFiles.Items(r)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For s As Integer = 0 To Me.lstotheritems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstotheritems.Items(s)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For s As Integer = 0 To Me.lstotheritems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstotheritems.Items(s)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next r

        ' Items of LsrAnuFiles pair with lstAlphaItems; LstAnuOthFiles runs later on the same list
        ' and can reverse what is set here.
        For u As Integer = 0 To Me.LsrAnuFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.LsrAnuFiles.Items(u)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For v As Integer = 0 To Me.lstAlphaItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstAlphaItems.Items(v)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For v As Integer = 0 To Me.lstAlphaItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstAlphaItems.Items(v)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next u

        ' Second of the three blocks that write lstFndMenuItems. Example: if an lstAdmnFiles item
        ' with Uid 3 and an item here with Uid 9 map to the same name, pstrid = {3} first
        ' collapses it and then shows it again here.
        For w As Integer = 0 To Me.lstMngOthFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.lstMngOthFiles.Items(w)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For x As Integer = 0 To Me.lstFndMenuItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstFndMenuItems.Items(x)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For x As Integer = 0 To Me.lstFndMenuItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstFndMenuItems.Items(x)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next w

        ' Runs after the LsrAnuFiles block, so for any lstAlphaItems name both blocks reach, this
        ' block's result is the one shown.
        For y As Integer = 0 To Me.LstAnuOthFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.LstAnuOthFiles.Items(y)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For z As Integer = 0 To Me.lstAlphaItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstAlphaItems.Items(z)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For z As Integer = 0 To Me.lstAlphaItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstAlphaItems.Items(z)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next y

        ' Second of three writers of lstotheritems; it runs after lstFAFiles and before
        ' lstOtherADNFiles.
        For aa As Integer = 0 To Me.lstOtherFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.lstOtherFiles.Items(aa)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ab As Integer = 0 To Me.lstotheritems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstotheritems.Items(ab)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For ab As Integer = 0 To Me.lstotheritems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstotheritems.Items(ab)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next aa

        ' Items of lstPjrFiles pair with lstPjrOthers; no other block writes that list.
        For ac As Integer = 0 To Me.lstPjrFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.lstPjrFiles.Items(ac)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ad As Integer = 0 To Me.lstPjrOthers.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstPjrOthers.Items(ad)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For ad As Integer = 0 To Me.lstPjrOthers.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstPjrOthers.Items(ad)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next ac

        ' Items of LstJbwFiles pair with lstothers, a different list from lstotheritems despite
        ' the similar name; it is written only here.
        For ae As Integer = 0 To Me.LstJbwFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.LstJbwFiles.Items(ae)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For af As Integer = 0 To Me.lstothers.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstothers.Items(af)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For af As Integer = 0 To Me.lstothers.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstothers.Items(af)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next ae

        ' First of three blocks writing lstPtyOthItems; lstPtyFiles and lstPtyBDFiles follow, and
        ' the last match for a shared name wins.
        For ag As Integer = 0 To Me.LstPtyOtherFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.LstPtyOtherFiles.Items(ag)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ah As Integer = 0 To Me.lstPtyOthItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstPtyOthItems.Items(ah)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For ah As Integer = 0 To Me.lstPtyOthItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstPtyOthItems.Items(ah)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next ag

        ' Second writer of lstPtyOthItems, so it overrides the LstPtyOtherFiles block for any name
        ' both reach.
        For ai As Integer = 0 To Me.lstPtyFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.lstPtyFiles.Items(ai)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For aj As Integer = 0 To Me.lstPtyOthItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstPtyOthItems.Items(aj)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For aj As Integer = 0 To Me.lstPtyOthItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstPtyOthItems.Items(aj)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next ai

        ' Last writer of lstPtyOthItems, so its verdict stands for any name it matches.
        For ak As Integer = 0 To Me.lstPtyBDFiles.Items.Count - 1
            Dim ctrlscbi As Control = Me.lstPtyBDFiles.Items(ak)
            If Not String.IsNullOrWhiteSpace(ctrlscbi.Uid) AndAlso pstrid.Contains(CInt(ctrlscbi.Uid)) Then
                ctrlscbi.Visibility = Visibility.Collapsed

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For al As Integer = 0 To Me.lstPtyOthItems.Items.Count - 1
                    Dim ctrlscbi1 As Control = Me.lstPtyOthItems.Items(al)
                    If ctrlscbi1.Name = strControlName Then
                        ctrlscbi1.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else

                ctrlscbi.Visibility = Visibility.Visible
                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For al As Integer = 0 To Me.lstPtyOthItems.Items.Count - 1
                    Dim ctrlscbi1 As Control = Me.lstPtyOthItems.Items(al)
                    If ctrlscbi1.Name = strControlName Then
                        ctrlscbi1.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next ak

        ' Items of LstJbwAdnFiles pair with LstJbwBDFiles; no other block writes that list.
        For am As Integer = 0 To Me.LstJbwAdnFiles.Items.Count - 1
            Dim ctrlscbi As Control = Me.LstJbwAdnFiles.Items(am)
            If Not String.IsNullOrWhiteSpace(ctrlscbi.Uid) AndAlso pstrid.Contains(CInt(ctrlscbi.Uid)) Then
                ctrlscbi.Visibility = Visibility.Collapsed

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For an As Integer = 0 To Me.LstJbwBDFiles.Items.Count - 1
                    Dim ctrlmim As Control = Me.LstJbwBDFiles.Items(an)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else
                ctrlscbi.Visibility = Visibility.Visible
                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For an As Integer = 0 To Me.LstJbwBDFiles.Items.Count - 1
                    Dim ctrlmim As Control = Me.LstJbwBDFiles.Items(an)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next am

        ' Items of lstCostADNFiles pair with lstCostBDFiles; no other block writes that list.
        For ao As Integer = 0 To Me.lstCostADNFiles.Items.Count - 1
            Dim ctrlscbi As Control = Me.lstCostADNFiles.Items(ao)
            If Not String.IsNullOrWhiteSpace(ctrlscbi.Uid) AndAlso pstrid.Contains(CInt(ctrlscbi.Uid)) Then
                ctrlscbi.Visibility = Visibility.Collapsed

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ap As Integer = 0 To Me.lstCostBDFiles.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstCostBDFiles.Items(ap)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else
                ctrlscbi.Visibility = Visibility.Visible

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ap As Integer = 0 To Me.lstCostBDFiles.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstCostBDFiles.Items(ap)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next ao

        ' Items of LstBdgADNFiles pair with lstBdgOthItems; no other block writes that list.
        For aq As Integer = 0 To Me.LstBdgADNFiles.Items.Count - 1
            Dim ctrlscbi As Control = Me.LstBdgADNFiles.Items(aq)
            If Not String.IsNullOrWhiteSpace(ctrlscbi.Uid) AndAlso pstrid.Contains(CInt(ctrlscbi.Uid)) Then
                ctrlscbi.Visibility = Visibility.Collapsed

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ar As Integer = 0 To Me.lstBdgOthItems.Items.Count - 1
                    Dim ctrlscbi1 As Control = Me.lstBdgOthItems.Items(ar)
                    If ctrlscbi1.Name = strControlName Then
                        ctrlscbi1.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else
                ctrlscbi.Visibility = Visibility.Visible
                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For ar As Integer = 0 To Me.lstBdgOthItems.Items.Count - 1
                    Dim ctrlscbi1 As Control = Me.lstBdgOthItems.Items(ar)
                    If ctrlscbi1.Name = strControlName Then
                        ctrlscbi1.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next aq

        ' Items of LstPayLyCADnFiles pair with LstPayLyCBDenFiles; no other block writes that
        ' list.
        For at As Integer = 0 To Me.LstPayLyCADnFiles.Items.Count - 1
            Dim ctrlscbi As Control = Me.LstPayLyCADnFiles.Items(at)
            If Not String.IsNullOrWhiteSpace(ctrlscbi.Uid) AndAlso pstrid.Contains(CInt(ctrlscbi.Uid)) Then
                ctrlscbi.Visibility = Visibility.Collapsed

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For au As Integer = 0 To Me.LstPayLyCBDenFiles.Items.Count - 1
                    Dim ctrlmim As Control = Me.LstPayLyCBDenFiles.Items(au)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else
                ctrlscbi.Visibility = Visibility.Visible
                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For au As Integer = 0 To Me.LstPayLyCBDenFiles.Items.Count - 1
                    Dim ctrlmim As Control = Me.LstPayLyCBDenFiles.Items(au)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next at

        ' Items of lstUtilFiles pair with lstUtilItems; no other block writes that list.
        For av As Integer = 0 To Me.lstUtilFiles.Items.Count - 1
            Dim ctrlscbi As Control = Me.lstUtilFiles.Items(av)
            If Not String.IsNullOrWhiteSpace(ctrlscbi.Uid) AndAlso pstrid.Contains(CInt(ctrlscbi.Uid)) Then
                ctrlscbi.Visibility = Visibility.Collapsed

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For aw As Integer = 0 To Me.lstUtilItems.Items.Count - 1
                    Dim ctrlscbi1 As Control = Me.lstUtilItems.Items(aw)
                    If ctrlscbi1.Name = strControlName Then
                        ctrlscbi1.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else
                ctrlscbi.Visibility = Visibility.Visible
                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For aw As Integer = 0 To Me.lstUtilItems.Items.Count - 1
                    Dim ctrlscbi1 As Control = Me.lstUtilItems.Items(aw)
                    If ctrlscbi1.Name = strControlName Then
                        ctrlscbi1.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next av

        ' Last of the three writers of lstFndMenuItems, so for any name it matches, its verdict
        ' replaces those of the lstAdmnFiles and lstMngOthFiles blocks.
        For ax As Integer = 0 To Me.lstMngAdnFiles.Items.Count - 1
            Dim ctrlscbi As Control = Me.lstMngAdnFiles.Items(ax)
            If Not String.IsNullOrWhiteSpace(ctrlscbi.Uid) AndAlso pstrid.Contains(CInt(ctrlscbi.Uid)) Then
                ctrlscbi.Visibility = Visibility.Collapsed

                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ay As Integer = 0 To Me.lstFndMenuItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstFndMenuItems.Items(ay)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else
                ctrlscbi.Visibility = Visibility.Visible
                strControlName = ctrlscbi.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For ay As Integer = 0 To Me.lstFndMenuItems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstFndMenuItems.Items(ay)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next ax

        ' Last writer of lstotheritems; its result overrides the lstFAFiles and lstOtherFiles
        ' blocks for any shared name.
        For az As Integer = 0 To Me.lstOtherADNFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.lstOtherADNFiles.Items(az)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ctrlmnf.Visibility = Visibility.Collapsed

                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)
                For ba As Integer = 0 To Me.lstotheritems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstotheritems.Items(ba)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                ctrlmnf.Visibility = Visibility.Visible
                strControlName = ctrlmnf.Name.Replace(My.Resources.n_str, My.Resources.a_str)

                For ba As Integer = 0 To Me.lstotheritems.Items.Count - 1
                    Dim ctrlmim As Control = Me.lstotheritems.Items(ba)
                    If ctrlmim.Name = strControlName Then
                        ctrlmim.Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next az

        ' Only LstAnyFiles has no paired list: its items change their own visibility and nothing
        ' else.
        For bb As Integer = 0 To Me.LstAnyFiles.Items.Count - 1
            Dim ctrlmnf As Control = Me.LstAnyFiles.Items(bb)
            If Not String.IsNullOrWhiteSpace(ctrlmnf.Uid) AndAlso pstrid.Contains(CInt(ctrlmnf.Uid)) Then
                ' Same denied-id rule as every other block: the Uid must be non-blank, numeric and
                ' equal to a boxed Integer in pstrid.
                ctrlmnf.Visibility = Visibility.Collapsed
            Else
                ' Blank Uids land here too, so such items are always shown.
                ctrlmnf.Visibility = Visibility.Visible
            End If
        Next bb


    End Sub

End Class
