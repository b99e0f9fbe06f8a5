' Puts help tooltips on the controls of a Windows form, using texts that Load_Data fetches by
' stored procedure into the DataSet taken from Globals.ToolTipDaten. Set_ToolTips shows each
' active text meant for the form or for 'Allgemein' on the controls its name pattern matches.
' Edit_ToolTips instead labels controls with "form|control" and reports each popup to
' Globals.MyEventHandler. Both search the form with GetControl into one shared list, which is
' cleared before each search.
Imports System.Data.SqlClient

Namespace QUAVAREL.VV.Utils
Public Class clsToolTips
    Public WithEvents MyTooltip As New ToolTip


    Private ToolTipData As DataSet = Globals.ToolTipDaten

    Private connection As New SqlClient.SqlConnection
    Private da As New SqlClient.SqlDataAdapter("", connection)
    Private l As New List(Of Control)
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHandler


    Public Function Edit_ToolTips(ByRef frm As Form, ByRef ctlcol As Collection)


        Load_Data()

        l.Clear()
        ' The key "*" matches every control whose name is not empty, at any depth; unnamed
        ' controls are skipped but their children are still searched.
        GetControl(frm, "*", l)

        For Each ctl As Control In l


            Try
                MyTooltip.SetToolTip(ctl, frm.Name & "|" & ctl.Name)
                MyTooltip.Tag = frm.Name

            Catch ex As Exception
                MsgBox(ex.Message)

            End Try


        Next



    End Function

    Private Sub MyTooltip_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles MyTooltip.Popup

        evh.Edit_Tooltip(CType(MyTooltip.Tag, String), e.AssociatedControl.Name)
    End Sub
    Public Function Set_ToolTips(ByRef frm As Form)

        Load_Data()
        ' Without loaded texts (the load failed) the form keeps no tooltips.
        If ToolTipData.Tables.Count = 0 Then Exit Function
        MyTooltip.IsBalloon = True
        MyTooltip.UseFading = True
        MyTooltip.UseAnimation = True

        Dim dv As New DataView(ToolTipData.Tables(0), "Aktiv = 1 and (Formularname='" & frm.Name & "' or Formularname='Allgemein')", "", DataViewRowState.CurrentRows)

        For Each dvr As DataRowView In dv


            l.Clear()
            ' Patterns may carry a leading or trailing star; a failed lookup or text assignment on
            ' one control is ignored so the rest still get their tooltips.
            GetControl(frm, CType(dvr("Controlname"), String), l)

            Try

                For Each ctl As Control In l


                    Try
                        MyTooltip.SetToolTip(ctl, CType(dvr("ToolTip"), String))

                    Catch

                    End Try


                Next

            Catch ex As Exception

            End Try

        Next
    End Function

    Private Sub Load_Data()

        Try
            ' Texts are loaded only while the DataSet has no table, so later calls reuse the
            ' cached rows; a failed load leaves it empty and the next call tries again.
            If ToolTipData.Tables.Count < 1 Then


                ToolTipData.Tables.Clear()

            Else
                Exit Sub

            End If


        Catch ex As Exception

        End Try


        ToolTipData.Tables.Clear()

        Dim sql_cmd As New SqlCommand


        sql_cmd.CommandText = "dbo.my_tooltip_get_data"
        sql_cmd.CommandType = CommandType.StoredProcedure
        sql_cmd.Connection = connection
        Try

            connection.ConnectionString = sConnectionString
            connection.Open()
            da.SelectCommand = sql_cmd
            da.Fill(ToolTipData, "Tooltips")
            Globals.SecurityDaten.Tables.Add(ToolTipData.Tables(0).Copy())

        Catch ex As Exception
        Finally
            connection.Close()
            da.Dispose()
            sql_cmd.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Searches depth first, adding each match to L before its own children, and returns True when
    ''' L holds anything, including items left from earlier calls.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean

        If L Is Nothing Then
            L = New List(Of Control)
        End If


        Dim RVal As Boolean = False


        If Not Key Is Nothing Then
            Key = Key.ToLower
        End If

        If BaseControl.HasChildren = True Then
            For Each ctl As Control In BaseControl.Controls


                Dim blFound As Boolean = False

                ' A Nothing key matches everything; otherwise the name must be at least as long as
                ' the whole key with its star, so "btn*" misses a control named "btn", while "*ok"
                ' matches "btnOK" because its last two lowercased letters are "ok".
                If Key Is Nothing Then
                    blFound = True
                ElseIf ctl.Name.Length >= Key.Length Then

                    Key = Key.ToLower

                    If Key.StartsWith("*") Then
                        If Key.Substring(1) = ctl.Name.ToLower.Substring(ctl.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                            blFound = True
                        End If
                    ElseIf Key.EndsWith("*") Then
                        If Key.Substring(0, Key.Length - 1) = ctl.Name.ToLower.Substring(0, Key.Length - 1) Then
                            blFound = True
                        End If
                    Else
                        If Key = ctl.Name.ToLower Then
                            blFound = True
                        End If
                    End If
                End If

                If blFound = True Then
                    L.Add(ctl)
                    If ReturnAtFirstElement = True Then
                        RVal = True
                    End If
                End If

                ' After a match with ReturnAtFirstElement set, deeper levels are no longer
                ' searched, though later siblings are still checked and added.
                If RVal = False Then
                    GetControl(ctl, Key, L)
                End If

            Next
        End If

        If L.Count - 1 > -1 Then
            Return True
        Else
            Return False
        End If


    End Function
End Class
End Namespace
