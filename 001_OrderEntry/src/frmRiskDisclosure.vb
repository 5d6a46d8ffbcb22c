''' <summary>
''' Shows a risk disclosure window at half the primary screen's size, centred, which the user cannot
''' close until they press the acknowledge button. While ControlBox is False, the FormClosing
''' handler cancels every close request, so the Enter key and the window's own close commands do
''' nothing. The acknowledge handler turns ControlBox on and then closes the form, which FormClosing
''' now allows. A link label opens a terms page in the default handler.
''' </summary>
Public Class frmRiskDisclosure
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmRiskDisclosure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Manual placement is required so the Left and Top values set below are used.
        Me.StartPosition = Windows.Forms.FormStartPosition.Manual
        Me.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width * 0.5
        Me.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 0.5
        Me.ControlBox = False

        ' For example, on a 1920 by 1080 screen the form is 960 by 540, placed at left 480 and top
        ' 270.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2

        ''labels assignment
        For x As Integer = 0 To TableLayoutPanel1.Controls.Count - 1
            If TypeOf (TableLayoutPanel1.Controls.Item(x)) Is Label Then

                ' Each label is resized to wrap at the first column's width; a maximum height of 0
                ' means no height limit. lblIAcknowledge keeps its existing anchor.
                TableLayoutPanel1.Controls.Item(x).AutoSize = False
                If Not TableLayoutPanel1.Controls.Item(x).Name = "lblIAcknowledge" Then TableLayoutPanel1.Controls.Item(x).Anchor = AnchorStyles.Left
                TableLayoutPanel1.Controls.Item(x).AutoSize = True
                TableLayoutPanel1.Controls.Item(x).MaximumSize = New Size(TableLayoutPanel1.GetColumnWidths()(0), 0)

            End If
        Next

        ''buttons assignment
        For x As Integer = 0 To TableLayoutPanel1.Controls.Count - 1
            If TypeOf (TableLayoutPanel1.Controls.Item(x)) Is Label Or TypeOf (TableLayoutPanel1.Controls.Item(x)) Is GUI.cmpButton Then
                ' LinkLabel derives from Label, so it is checked first to get the smaller font.
                If TypeOf (TableLayoutPanel1.Controls.Item(x)) Is LinkLabel Then
                    TableLayoutPanel1.Controls.Item(x).Font = New Font("Verdana", 12.25, FontStyle.Regular)
                Else
                    TableLayoutPanel1.Controls.Item(x).Font = New Font("Verdana", 13.75, FontStyle.Regular)
                End If

            End If

        Next

    End Sub

    Private Sub btnAknowledge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAckowledge.Click
        'ok bn handler

        Me.ControlBox = True
        Me.Close()

    End Sub

    Private Sub frmRiskDisclosure_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.ControlBox = False Then e.Cancel = True


    End Sub

    Private Sub frmRiskDisclosure_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' This close only succeeds after acknowledgement, because FormClosing checks ControlBox.
        If e.KeyCode = Keys.Return Then
            Me.Close()
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim target = "https://www.brilavio-taltedex.example/difc/Pages/Terms-Conditions.aspx"
        System.Diagnostics.Process.Start(target)
    End Sub
End Class
