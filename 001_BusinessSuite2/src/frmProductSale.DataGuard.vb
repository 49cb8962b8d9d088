' Sets the enabled and visible state of the sale form's buttons, pickers and group boxes from
' form-level state, so only actions that fit the current sale instruction can be used. The inputs
' are whether an instruction is saved (iSaleInstID), whether it is printed (bSaleInstPrint),
' whether a sale line is selected (iSaleID), and the results of fxInstructionDataError and
' fxItemDataError. The routine only reads that state and writes control properties, so it can be
' rerun whenever the state changes.
Imports NebulaClassLibrary.Formula.LicenseModule
Imports NebulaClassLibrary.Common.ErrorHandle
Imports NebulaClassLibrary.Formula.CalculationModule
Imports NebulaClassLibrary.Formula.DateTimeModule
Imports NebulaClassLibrary.CustomerModule
Imports NebulaClassLibrary.Common.CommonData
Imports NebulaClassLibrary.Common.CommonFunctions
Imports NebulaClassLibrary.Formula.NumberModule
Imports NebulaClassLibrary.BarcodeModule
Imports NebulaClassLibrary.Common.Access
Imports NebulaClassLibrary.Common
Imports RalleTro.Command
Imports System.Data.SqlClient

Partial Public Class frmProductSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Guard Data ตามสถานการณ์ต่างๆ เช่น ถ้ายังไม่มี Primary ID ให้เปิดแต่ปุ่ม Save
    ''' </summary>
    Private Sub sbrDataGuard()
        ' Nothing changes while values are pushed into controls, an instruction is being read or
        ' the form is reset, or before initialization finishes, so half-loaded values don't drive
        ' the control states.
        If bToTextSub = False And bReadInstruction = False And bReset = False And bNotInitialize = True Then
            ' With no saved instruction, the header controls (customer, field and sale number)
            ' stay editable and every action that needs a saved instruction or a sale line is off.
            If iSaleInstID <= 0 Then
                ' The offer checkbox needs a chosen customer ID above 0; an empty selection
                ' converts to 0.
                If CType(fcbCustomer.SelectedValue, Integer) > 0 Then
                    chkCustomerOffer.Enabled = True
                Else
                    chkCustomerOffer.Enabled = False
                End If
                fcbFieldWithCustomer.Enabled = True
                fcbCustomer.Enabled = True
                btnEditCompany.Enabled = True
                chkShowCollectionDone.Enabled = True
                fcbSaleNo.Enabled = True
                btnNext.Enabled = False
                btnReceive.Enabled = False
                btnSaleSettled.Visible = False
                btnPrint.Enabled = False

                ' New needs at least one price row and header data that passes validation.
                If grdProductPrice.RowCount > 0 And fxInstructionDataError() = False Then
                    btnNew.Enabled = True
                Else
                    btnNew.Enabled = False
                End If
                btnUpdate.Enabled = False
                btnRemove.Enabled = False
                gbxBarcode.Enabled = False
                gbxSaleItem.Enabled = False
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                ' Once the instruction is saved, the controls that identify it are locked and New
                ' is off.
                chkCustomerOffer.Enabled = True
                fcbFieldWithCustomer.Enabled = False
                fcbCustomer.Enabled = False
                btnEditCompany.Enabled = False
                chkShowCollectionDone.Enabled = False
                fcbSaleNo.Enabled = False
                btnNext.Enabled = True
                btnNew.Enabled = False
                gbxSaleItem.Enabled = True

                ' An unprinted instruction stays editable. After printing, only the sale-item box,
                ' Next and the offer checkbox remain enabled.
                If bSaleInstPrint = False Then
                    btnRemove.Enabled = True
                    gbxBarcode.Enabled = True
                    ' Print and Receive need at least one visible sale line, and Receive also
                    ' needs valid header data.
                    If grdProductSale.VisibleRowCount > 0 Then
                        ' The settle check needs the finance tool licence and a non-zero amount,
                        ' which also keeps the ratio below from dividing by zero.
                        If bFinanceToolLic = True And CType(numSaleInstAmount.Text, Decimal) <> 0 Then
                            ' Settle appears for a foreign-currency customer when the open balance
                            ' is non-zero and at most 5% of the amount. For example, with 1000 due
                            ' and 960 received, 40/1000 = 0.04 shows it, while 940 received gives
                            ' 0.06 and hides it. An overpayment such as 1010 received gives -0.01,
                            ' whose size of 0.01 also shows it.
                            If mdiBusinessSuite2.CURRENCY_ID <> iCustomerCurID And CType(numSaleInstAmount.Text, Decimal) - CType(numSaleInstReceived.Text, Decimal) <> 0 And Math.Abs((CType(numSaleInstAmount.Text, Decimal) - CType(numSaleInstReceived.Text, Decimal)) / CType(numSaleInstAmount.Text, Decimal)) <= 0.05 Then
                                btnSaleSettled.Visible = True
                            Else
                                btnSaleSettled.Visible = False
                            End If
                        Else
                            btnSaleSettled.Visible = False
                        End If
                        btnPrint.Enabled = True

                        If fxInstructionDataError() = False Then
                            btnReceive.Enabled = True
                        Else
                            btnReceive.Enabled = False
                        End If
                    Else
                        btnPrint.Enabled = False
                        btnReceive.Enabled = False
                    End If
                    ' The customer picker, locked above, opens again when a saved instruction
                    ' still has no customer.
                    If CType(fcbCustomer.SelectedValue, Integer) <= 0 Then
                        fcbCustomer.Enabled = True
                    Else
                        fcbCustomer.Enabled = False
                    End If

                    If fxInstructionDataError() = False Then
                        btnUpdate.Enabled = True
                    Else
                        btnUpdate.Enabled = False
                    End If

                    ' Add needs valid item data and a visible price row, and Correct needs valid
                    ' item data and a selected sale line.
                    If fxItemDataError() = False Then
                        If grdProductPrice.VisibleRowCount > 0 Then
                            btnAdd.Enabled = True
                        Else
                            btnAdd.Enabled = False
                        End If
                        If iSaleID > 0 Then
                            btnCorrect.Enabled = True
                        Else
                            btnCorrect.Enabled = False
                        End If
                    Else
                        btnAdd.Enabled = False
                        btnCorrect.Enabled = False
                    End If
                    ' Delete depends only on a selected sale line, whether or not the item data is
                    ' valid.
                    If iSaleID > 0 Then
                        btnDelete.Enabled = True
                    Else
                        btnDelete.Enabled = False
                    End If
                Else
                    btnReceive.Enabled = False
                    btnSaleSettled.Visible = False
                    btnPrint.Enabled = False
                    btnUpdate.Enabled = False
                    btnRemove.Enabled = False
                    gbxBarcode.Enabled = False
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                End If
            End If
        End If
    End Sub

End Class
