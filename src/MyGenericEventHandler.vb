''' <summary>
''' The program-wide event hub (Globals.MyEventHandler): forms raise through it what other open
''' forms react to.
''' </summary>
Public Class MyGenericEventHandler
    Public Event Thema_Closed()
    Public Event Pendenz_Closed()
    Public Event Tooltip_Edit(ByVal Formularname As String, ByVal Controlname As String)

    ''' <summary>
    ''' A topic's detail form has closed.
    ''' </summary>
    Public Sub ThemaClosed()
        RaiseEvent Thema_Closed()
    End Sub

    ''' <summary>
    ''' A task's form has closed.
    ''' </summary>
    Public Sub PendenzClosed()
        RaiseEvent Pendenz_Closed()
    End Sub

    ''' <summary>
    ''' The tooltip of a control was asked for editing (clsToolTips.Edit_ToolTips).
    ''' </summary>
    Public Sub Edit_Tooltip(ByVal Formularname As String, ByVal Controlname As String)
        RaiseEvent Tooltip_Edit(Formularname, Controlname)
    End Sub
End Class
