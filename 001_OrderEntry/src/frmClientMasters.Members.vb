''' <summary>
''' Members that the files of frmClientMasters use and no file declares.
''' </summary>
Partial Public Class frmClientMasters

    ''' <summary>The search boxes of each column, under the names the main window fills their choices by.</summary>
    Friend ReadOnly Property olvcLoginId As GUI.AutoCompleteTextBox
        Get
            Return txtLoginID
        End Get
    End Property
    Friend ReadOnly Property olvcBackOfficeId As GUI.AutoCompleteTextBox
        Get
            Return txtBackOfficeID
        End Get
    End Property
    Friend ReadOnly Property olvcFirstName As GUI.AutoCompleteTextBox
        Get
            Return txtFirstName
        End Get
    End Property
    Friend ReadOnly Property olvcLastName As GUI.AutoCompleteTextBox
        Get
            Return txtLastName
        End Get
    End Property
    Friend ReadOnly Property olvcStatus As GUI.AutoCompleteTextBox
        Get
            Return txtUSstatus
        End Get
    End Property
    Friend ReadOnly Property olvcType As GUI.AutoCompleteTextBox
        Get
            Return txtUSType
        End Get
    End Property
    Friend ReadOnly Property olvcCreatedAt As GUI.AutoCompleteTextBox
        Get
            Return txtUSCreatedAt
        End Get
    End Property

End Class
