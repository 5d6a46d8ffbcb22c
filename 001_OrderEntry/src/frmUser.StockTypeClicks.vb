' Keeps a running bitmask of selected stock types: each type check box adds or removes two raised
' to the power held in its Tag, and the new total is shown in the deposit box. The select-all and
' deselect-all handlers choose a group of check boxes by matching the market chosen in cmbmarket
' against astrMarketSelection. Two column width handlers share a flag, so a width change is
' clamped to a minimum of 20 only when a ColumnWidthChanging event came before it. The enums fix
' positions for name/value pairs and for the fields of a user profile message.
#Region " Imports "


Imports Constants.PreferenceTypes
Imports GUI.cmpForm
Imports InheritedList
Imports LoginBackOfficeIdControl.LoginBackOfficeControl
Imports Search
Imports Search.CriteriaControl
Imports Utilities
Imports Protocol = MarketWatch.Constants.ApplicationLayerProtocol

#End Region

Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region " Constants "

    ''' <summary>
    ''' Positions start at 2, so UserNameIndex is 2 and UserAddress1ValueIndex is 6; slots 0 and 1
    ''' get no name here.
    ''' </summary>
    Public Enum NameValueIndexes
        UserNameIndex = 2
        UserValueIndex = 3
        UserAddressNameIndex = 4
        UserAddressValueIndex = 5
        UserAddress1ValueIndex = 6
    End Enum

#End Region
    ''' <summary>
    ''' Members take default values from 0, so Id is 0 and USBackOfficeId is 16. TOTALFIELDCOUNT is
    ''' 17, the count of the members before it, and it stays right only while new fields are added
    ''' above it.
    ''' </summary>
    Public Enum UserProfileMessage
        Id
        UsId
        ProfileTypeId
        ProfileId
        CreatedBy
        CreatedAt
        LastUpdatedBy
        LastUpdatedAt
        Field1
        Field2
        Field3
        Field4
        RowState
        ProfileTypeDescription
        ProfileName
        USLoginId
        USBackOfficeId
        TOTALFIELDCOUNT
    End Enum

#Region " Data Members "

    ''' <summary>
    ''' ColumnZero_ColumnWidthChanging sets this flag and ColumnZero_ColumnWidthChanged clears it,
    ''' so the two events work as a pair.
    ''' </summary>
    Private mblnColumnBeingDragged As Boolean

    ''' <summary>
    ''' Market names compared with the trimmed cmbmarket text; entries 0 to 3 choose the container
    ''' that the select and deselect handlers walk.
    ''' </summary>
    Private astrMarketSelection() As String

#End Region

#Region "Event Handlers"


    ''' <summary>
    ''' Every type handler below follows this pattern: checking adds 2 ^ Tag to
    ''' ValDepositPreference, unchecking subtracts it, and the total is written to deposit.Text.
    ''' With Tag "3", checking adds 8 and unchecking takes the same 8 back. Tag must parse as a
    ''' number or CLng throws, and each box needs its own Tag so that the total splits back into
    ''' separate bits.
    ''' </summary>
    Private Sub fBond_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(fBond, CheckBox)
            If .Checked Then
                ' In VB the ^ operator yields a Double, so the power is worked out in floating
                ' point before it is added.
                ValDepositPreference += 2 ^ CLng(.Tag)
                ' deposit.Text is refreshed in both branches, so the box shows the total after
                ' every click.
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub


    ''' <summary>
    ''' Same add or subtract of 2 ^ Tag as fBond_Click, driven by rstock.
    ''' </summary>
    Private Sub rstock_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(rstock, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by fb and its Tag.
    ''' </summary>
    Private Sub fb_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(fb, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by cmbbox; the control is cast to CheckBox, not to a combo box.
    ''' </summary>
    Private Sub cmbbox_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(cmbbox, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by fm.
    ''' </summary>
    Private Sub fm_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(fm, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by tbst.
    ''' </summary>
    Private Sub tbst_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(tbst, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same pattern, driven by tbo.
    ''' </summary>
    Private Sub tbo_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(tbo, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same pattern, driven by hbs.
    ''' </summary>
    Private Sub hbs_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(hbs, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by hbb.
    ''' </summary>
    Private Sub hbb_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(hbb, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same pattern, driven by bgov.
    ''' </summary>
    Private Sub bgov_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(bgov, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by bb.
    ''' </summary>
    Private Sub bb_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(bb, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by cmmon.
    ''' </summary>
    Private Sub cmmon_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(cmmon, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same pattern, driven by futures; fut below has its own handler and needs its own Tag.
    ''' </summary>
    Private Sub futures_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(futures, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by crburs.
    ''' </summary>
    Private Sub crburs_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(crburs, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by us.
    ''' </summary>
    Private Sub us_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(us, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same pattern, driven by fut.
    ''' </summary>
    Private Sub fut_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(fut, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by tbi.
    ''' </summary>
    Private Sub tbi_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(tbi, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by hbi.
    ''' </summary>
    Private Sub hbi_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(hbi, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by drvs.
    ''' </summary>
    Private Sub drvs_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(drvs, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by inx.
    ''' </summary>
    Private Sub inx_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(inx, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, driven by other.
    ''' </summary>
    Private Sub other_Click(ByVal e As Object, ByVal m As EventArgs)
        With CType(other, CheckBox)
            If .Checked Then
                ValDepositPreference += 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            Else
                ValDepositPreference -= 2 ^ CLng(.Tag)
                deposit.Text = ValDepositPreference
            End If
        End With
    End Sub

    ''' <summary>
    ''' Picks a container by testing the trimmed cmbmarket text against astrMarketSelection in
    ''' order. The first match wins, and text that matches no entry changes nothing. Each control in
    ''' the chosen container is cast to CheckBox, so any other kind of control there makes CType
    ''' throw.
    ''' </summary>
    Private Sub selectallstock_Click(ByVal e As Object, ByVal m As EventArgs)

        ' Cases are tested in order, so an index of astrMarketSelection is read only when no
        ' earlier case has matched.
        Select Case cmbmarket.Text.Trim
            Case astrMarketSelection(0)
                ' For the first two markets, disabled boxes are checked too.
                For Each fund As Control In fGrouptable.Controls
                    With CType(fund, CheckBox)
                        If Not .Checked Then
                            .Checked = True
                        End If
                    End With
                Next

            Case astrMarketSelection(1)
                ' This walks FGbond, a different container from fGrouptable.
                For Each fund As Control In FGbond.Controls
                    With CType(fund, CheckBox)
                        If Not .Checked Then
                            .Checked = True
                        End If
                    End With
                Next

            Case astrMarketSelection(2)
                For Each fund As Control In fsgrouptable.Controls
                    With CType(fund, CheckBox)
                        ' For this market, disabled boxes are skipped and keep their current
                        ' state.
                        If Not .Checked AndAlso .Enabled Then
                            .Checked = True
                        End If
                    End With

                Next

            Case astrMarketSelection(3)
                For Each fund As Control In fGStable.Controls
                    With CType(fund, CheckBox)
                        ' Disabled boxes are skipped here as well.
                        If Not .Checked AndAlso .Enabled Then
                            .Checked = True
                        End If
                    End With
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Uses the same market lookup as selectallstock_Click, but it clears every checked box in all
    ''' four containers, disabled ones included.
    ''' </summary>
    Private Sub Deselectallstock_Click(ByVal e As Object, ByVal m As EventArgs)
        Select Case cmbmarket.Text.Trim
            Case astrMarketSelection(0)
                For Each Fund As Control In fGrouptable.Controls
                    With CType(Fund, CheckBox)
                        If .Checked Then
                            .Checked = False
                        End If
                    End With
                Next

            Case astrMarketSelection(1)
                ' Clears FGbond's boxes only when the second market name matches.
                For Each fund As Control In FGbond.Controls
                    With CType(fund, CheckBox)
                        If .Checked Then
                            .Checked = False
                        End If

                    End With
                Next

            Case astrMarketSelection(2)
                ' Unlike the select handler, this has no Enabled test, so disabled boxes in
                ' fsgrouptable are cleared as well.
                For Each fund As Control In fsgrouptable.Controls
                    With CType(fund, CheckBox)
                        If .Checked Then
                            .Checked = False
                        End If
                    End With
                Next

            Case astrMarketSelection(3)
                For Each fund As Control In fGStable.Controls
                    With CType(fund, CheckBox)
                        If .Checked Then
                            .Checked = False
                        End If
                    End With
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Only raises the flag; the width itself is checked after the change completes.
    ''' </summary>
    Private Sub ColumnZero_ColumnWidthChanging(ByVal e As Object, ByVal m As ColumnWidthChangingEventArgs)
        'to check if the width changed is caused by a drag and if so
        'set a flag to remind us
        mblnColumnBeingDragged = True
    End Sub

    ''' <summary>
    ''' Acts only when the flag is set, and clears the flag before any width is written back.
    ''' </summary>
    Private Sub ColumnZero_ColumnWidthChanged(ByVal e As Object, ByVal m As ColumnWidthChangedEventArgs)

        Dim intColumnIndex As Integer = m.ColumnIndex
        ' Smallest width a column may be left at after the change.
        Dim intColumnMinWidth As Integer = 20
        'If the width change was a drag then we need to check if its of
        'the correct width. If it was done programmatically then the flag
        'would be reset to false by the code below
        If (mblnColumnBeingDragged) Then
            ' The flag is cleared first, so a width change raised by the assignment below finds it
            ' false and does not clamp again.
            mblnColumnBeingDragged = False
            ' Example: a column left 12 wide is set back to 20, and one left at 35 is kept as it
            ' is.
            If (objForm.Columns(intColumnIndex).Width < intColumnMinWidth) Then
                objForm.Columns(intColumnIndex).Width = intColumnMinWidth
            End If
        End If
    End Sub
#End Region
End Class
