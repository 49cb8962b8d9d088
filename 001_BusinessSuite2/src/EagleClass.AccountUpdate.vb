Imports System.Data.SqlClient
Imports System.Text '在使用 StringBuilder 前, 要 import System.Text

Partial Public Class EagleClass 'Update

#Region "Update Account"
    ''' <summary>
    ''' Corrects an existing account in place. AccountID must be positive, so record 0 cannot be
    ''' changed here. Company must be positive, currency may be 0, and the account number must not
    ''' be blank after trimming. No string argument may be Nothing.
    ''' </summary>
    Public Sub 改戶口(ByVal iAccountID As Integer,
                    ByVal iAccountTypeID As Integer,
                    ByVal iCompanyID As Integer,
                    ByVal iCurrencyID As Integer,
                    ByVal iReportID As Integer,
                    ByVal iDocumentID As Integer,
                    ByVal ORGANIZATION_ID As Integer,
                    ByVal sAccountCode As String,
                    ByVal sAccountName As String,
                    ByVal sAccountNo As String,
                    ByVal sRepay As String,
                    ByVal tRepayNote As String,
                    ByVal tAccountNote As String,
                    ByVal bChequeBook As Boolean,
                    ByVal bDisconAccount As Boolean,
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' sPopTitle is a shared field. It is set at the start of each call, so every message box
        ' this call raises carries the title for correcting an account.
        sPopTitle = 譯句子("Correct Account")
        ' Cleared first, so any exit without a finished UPDATE leaves pbSuccess False for the
        ' caller. That covers a failed input test, a missing ID, a clash or a caught exception.
        pbSuccess = False

        ' And evaluates every operand, so sAccountNo.Trim runs even when an ID test fails. A
        ' Nothing account number therefore throws here instead of reaching the message at the end.
        If iAccountID > 0 And iCompanyID > 0 And iCurrencyID >= 0 And sAccountNo.Trim <> "" Then
            ' The first check needs only the ID to exist. The second adds name, number, company
            ' and organization, and a True result blocks the update as a clash.
            If 查存在(eTable.ACCOUNT, iAccountID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.ACCOUNT, iAccountID, sAccountName, sAccountNo, iCompanyID, ORGANIZATION_ID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim cmd As SqlCommand,
                        cn As SqlConnection
                    Dim selEagle As New StringBuilder

                    ' The six integer fields and the two bit fields go in as quoted literals that
                    ' SQL Server converts. The six text fields are bound as parameters below.
                    selEagle.Append("UPDATE Account SET ")
                    selEagle.Append("AccountTypeID='" & iAccountTypeID.ToString & "', ")
                    selEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                    selEagle.Append("CurrencyID='" & iCurrencyID.ToString & "', ")
                    selEagle.Append("ReportID='" & iReportID.ToString & "', ")
                    selEagle.Append("DocumentID='" & iDocumentID.ToString & "', ")
                    selEagle.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
                    selEagle.Append("AccountCode=@AccountCode, ")
                    selEagle.Append("AccountName=@AccountName, ")
                    selEagle.Append("AccountNo=@AccountNo, ")
                    selEagle.Append("Repay=@Repay, ")
                    selEagle.Append("RepayNote=@RepayNote, ")
                    selEagle.Append("AccountNote=@AccountNote, ")
                    ' Unlike 增戶口, this also writes DisconAccount.
                    selEagle.Append("ChequeBook='" & fxBoolToBit(bChequeBook) & "', ")
                    selEagle.Append("DisconAccount='" & fxBoolToBit(bDisconAccount) & "' ")
                    ' Suppose the ID vanishes between the existence check and this statement. The
                    ' UPDATE then matches zero rows, ExecuteNonQuery does not fail on that, and
                    ' pbSuccess still becomes True.
                    selEagle.Append("WHERE AccountID=" & iAccountID.ToString)

                    cn = New SqlConnection(fxGetEagleString())
                    cmd = New SqlCommand(selEagle.ToString, cn)
                    ' These Trim calls run before the Try, so a Nothing argument throws straight
                    ' to the caller without the message box or the log. No connection has been
                    ' opened at that point.
                    cmd.Parameters.AddWithValue("@AccountCode", sAccountCode.Trim)
                    cmd.Parameters.AddWithValue("@AccountName", sAccountName.Trim)
                    cmd.Parameters.AddWithValue("@AccountNo", sAccountNo.Trim)
                    cmd.Parameters.AddWithValue("@Repay", sRepay.Trim)
                    cmd.Parameters.AddWithValue("@RepayNote", tRepayNote.Trim)
                    cmd.Parameters.AddWithValue("@AccountNote", tAccountNote.Trim)
                    Try
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' ALL and SYSTEM show the message and then log it. THROW_EX rethrows
                        ' before the log line, and any other value only logs.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改戶口", ex.Message, False)
                    Finally
                        cn.Close()
                    End Try
                Else
                    ' Shown whatever ePopMessage says. Only pbSuccess, which stays False, tells
                    ' the caller that nothing was written.
                    MessageBox.Show(譯整段句子("Account") & " '" & sAccountName & " (" & sAccountNo & ")' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("AccountID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Appears when any of the four tests fails, including a non-positive account or
            ' company ID.
            MessageBox.Show(譯整段句子("Account Name") & " and " & 譯整段句子("Account No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
#End Region

End Class
