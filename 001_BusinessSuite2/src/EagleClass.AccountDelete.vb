' Deletes one Account row by ID, only when the ID is non-zero and 查已使用 reports it unused.
' pbSuccess starts False and becomes True only after the DELETE runs without an exception.
Imports System.Data.SqlClient '使用 SqlCommand 前, 要 import System.Data.SqlClient
Imports System.Text '在使用 StringBuilder 前, 要 import System.Text

Partial Public Class EagleClass 'Delete

#Region "Delete Account"
    Public Sub 刪戶口(ByVal iAccountID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Account")
        pbSuccess = False

        If iAccountID <> 0 Then
            If Not 查已使用(eTable.ACCOUNT, iAccountID) Then
                selEagle = "DELETE FROM Account WHERE AccountID=" & iAccountID.ToString

                Dim cmd As SqlCommand,
                    cn As New SqlConnection(fxGetEagleString())

                cmd = New SqlCommand(selEagle, cn)

                Try
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' ePopMessage picks the error path: ALL or SYSTEM show a box and then log,
                    ' THROW_EX rethrows so the log line below is skipped, and any other value only
                    ' logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪戶口", ex.Message, False)
                Finally
                    ' Runs on success, failure and rethrow alike, so the connection is closed in
                    ' every case.
                    cn.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Account") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("AccountID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
#End Region

End Class
