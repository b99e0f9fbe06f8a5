Namespace Utils
    ''' <summary>
    ''' Applies the rights of the logged-in employee's roles, loaded by the start into table
    ''' "Security" of Globals.SecurityDaten (procedure sp_get_security).
    ''' </summary>
    Public Class MySecurity

        ''' <summary>
        ''' Hides (Invisible) or disables (Readonly) the form's controls and tool-strip items named
        ''' in its rows; rights that are granted leave the element as the form set it.
        ''' </summary>
        Public Sub Set_Form_Security(ByVal frm As Form)
            For Each row As DataRow In Globals.SecurityDaten.Tables("Security").Select("SecurityForm = '" & frm.Name & "'")
                For Each ctl As Control In frm.Controls.Find(row("SecurityObject"), True)
                    If row("SecurityObjectItem") Is DBNull.Value Then
                        Set_Rights(ctl, row)
                    ElseIf TypeOf ctl Is ToolStrip Then
                        For Each item As ToolStripItem In CType(ctl, ToolStrip).Items.Find(row("SecurityObjectItem"), True)
                            Set_Rights(item, row)
                        Next
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' obj is a Control or a ToolStripItem; both have Visible and Enabled.
        ''' </summary>
        Private Sub Set_Rights(ByVal obj As Object, ByVal row As DataRow)
            If row("Invisible") Then obj.Visible = False
            If row("Readonly") Then obj.Enabled = False
        End Sub

        ''' <summary>
        ''' True when the data object is read-only for the employee; False when it is not or when
        ''' no role names it.
        ''' </summary>
        Public Function Check_DataObjectReadonly(ByVal name As String) As Boolean
            For Each row As DataRow In Globals.SecurityDaten.Tables("Security").Select("SecurityObjectType = 'DataObject' AND SecurityObject = '" & name & "'")
                Return row("Readonly")
            Next
            Return False
        End Function
    End Class
End Namespace
