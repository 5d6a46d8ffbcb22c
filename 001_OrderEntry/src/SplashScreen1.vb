Public NotInheritable Class frmSplash

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Form Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Using the form's own back colour as the transparency key makes every pixel of that
        ' colour see-through, so the panel, given the same colour below, disappears and only the
        ' picture and label show.
        Me.TransparencyKey = Me.BackColor
        Me.Panel1.BackColor = Me.BackColor

        ' The label appears only when the title contains "OnWeb"; for any other title it stays
        ' hidden.
        If GUI.Constants.MY_TITLE.Contains("OnWeb") Then
            Me.lblOnWeb.Visible = True
        Else
            Me.lblOnWeb.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Form Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, Panel1.Click, PictureBox1.Click, lblOnWeb.Click
        Me.Close()
    End Sub

End Class
