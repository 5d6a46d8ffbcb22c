' Shows company contact details from the application settings on load: each of seven labels gets
' one string value, and the form is then centred with EAPack.CenterForm. Any exception is caught
' and logged with the handler name as prefix, so the form still opens.
Imports System.Configuration
Imports GUI

Public Class frmContactUs
    Inherits cmpForm

    Private Sub frmContactUs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim appsetREader As AppSettingsReader = New AppSettingsReader()
            ' AppSettingsReader.GetValue throws when a key is absent, so one missing setting skips
            ' every later label and the centring call, while earlier labels keep their values.
            Label1.Text = CStr(appsetREader.GetValue("companyName", GetType(System.String)))
            Label2.Text = CStr(appsetREader.GetValue("companyAddress", GetType(System.String)))
            Label3.Text = CStr(appsetREader.GetValue("companyPhone", GetType(System.String)))
            Label4.Text = CStr(appsetREader.GetValue("companyFax", GetType(System.String)))
            Label5.Text = CStr(appsetREader.GetValue("companyEmail", GetType(System.String)))
            Label6.Text = CStr(appsetREader.GetValue("companyWebsite", GetType(System.String)))
            Label7.Text = CStr(appsetREader.GetValue("companySupportEmail", GetType(System.String)))
            EAPack.CenterForm(Me, 8.5D)

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmContactUs_Load: " & ex.Message)
        End Try
    End Sub
End Class
