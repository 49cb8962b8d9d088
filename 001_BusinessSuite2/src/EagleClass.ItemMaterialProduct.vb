' Adds, reads, changes and deletes Item, Material and Product rows in SQL Server, and answers
' lookups that join them through the vItem_Material_Product, vMaterial_Item and vProduct_Item
' views. Each method opens its own SqlConnection from fxGetEagleString, runs one statement and
' closes the connection in Finally. Results go back through shared class fields (pbSuccess,
' pbExist, pbDataRead, piMaterialID, piProductID and the item fields), not return values. Callers
' must read those fields right after the call, before another method overwrites them. The
' ePopMessage argument of the writing methods decides whether a SQL error shows a message box, is
' rethrown, or is only logged.
Option Explicit On
Option Strict On

Imports System.Text
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class EagleClass

#Region " Item "

    'Public ptItemFeature As String
    'Public ptItemSpecification As String
    'Public ptItemNote As String

    Public Sub 刪項目(ByVal iItemID As Integer, _
                      Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' The title is stored in the shared sPopTitle, so it is reused by every message this call
        ' shows. pbSuccess is cleared first, so any early exit reports failure.
        sPopTitle = 譯句子("Delete Item")
        pbSuccess = False

        ' Only zero is rejected here; a negative id goes on to the usage check and the DELETE.
        If iItemID = 0 Then
            ' Validation messages are shown whatever ePopMessage is, even ePOP.NONE.
            MessageBox.Show("ItemID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' When 查已使用 returns True the row is kept, a message is shown and pbSuccess stays False.
        If 查已使用(eTable.ITEM, iItemID) = True Then
            MessageBox.Show(譯整段句子("Item") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' selEagle here is the class field, not a local, so the last statement built stays
            ' visible to other members.
            selEagle = "DELETE FROM Item WHERE ItemID=" & iItemID.ToString

            Dim cmd As SqlCommand
            Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
            cmd = New SqlCommand(selEagle, sqlconnection1)

            Try
                sqlconnection1.Open()
                cmd.ExecuteNonQuery()
                pbSuccess = True

            Catch ex As Exception
                ' ALL and SYSTEM show the error, THROW_EX rethrows before the log call is reached,
                ' and NONE falls through silently. Every case except THROW_EX writes the error to
                ' the log file.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX : Throw (ex)
                End Select
                加程式錯誤至文件檔("刪項目", ex.Message, False)
            Finally
                sqlconnection1.Close()
            End Try
        End If
    End Sub

    Public Sub 讀項目(ByVal iItemID As Integer)
        ' Every output field is reset before the query, so the caller gets blank values when no
        ' row matches or the read fails. pbDataRead tells these cases apart from a real read.
        piUnitID = 0
        piCategoryID = 0
        psItemCode = ""
        psItemName = ""
        psItemNo = ""
        psItemBarCode = ""
        ptItemFeature = ""
        ptItemSpecification = ""
        ptItemNote = ""
        pbIntangibleItem = False
        pbDisconItem = False
        pgItemPhoto = Nothing

        pbDataRead = False
        Dim cmd As SqlCommand
        Dim dtrEagle As SqlDataReader

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT UnitID, CategoryID, ItemCode, ItemName, ItemNo, ItemBarCode, ItemFeature, " & _
                                   "ItemSpecification, ItemNote, IntangibleItem, DisconItem, ItemPhoto " & _
                                   "FROM Item " & _
                                   "WHERE ItemID= " & iItemID.ToString

        cmd = New SqlCommand(selEagle, sqlconnection1)

        Try
            sqlconnection1.Open()
            dtrEagle = cmd.ExecuteReader()
            ' Only the first row is used; ItemID is expected to be unique.
            If dtrEagle.Read() Then
                With dtrEagle
                    ' The getters throw on a DBNull column. The Catch then shows the message and
                    ' pbDataRead stays False. Fields assigned before the failing column keep their
                    ' new values.
                    piUnitID = .GetInt32(0)
                    piCategoryID = .GetInt32(1)

                    psItemCode = .GetString(2)
                    psItemName = .GetString(3)
                    psItemNo = .GetString(4)
                    psItemBarCode = .GetString(5)

                    ptItemFeature = .GetString(6)
                    ptItemSpecification = .GetString(7)
                    ptItemNote = .GetString(8)

                    pbIntangibleItem = .GetBoolean(9)
                    pbDisconItem = .GetBoolean(10)
                    ' The photo column arrives as Object and is cast to a byte array, so the
                    ' caller gets the stored image bytes.
                    pgItemPhoto = CType(.GetValue(11), Byte())
                End With
                ' This is set only after every column was copied.
                pbDataRead = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Item"))
        Finally
            sqlconnection1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when no row in the view for this item has an active material or product. That
    ''' includes the case where the item has no material or product at all. For example, one
    ''' discontinued material plus one active product yields a row, so the result is False. Any SQL
    ''' error also returns False.
    ''' </summary>
    Public Function 查全部材料產品已中止(ByVal iItemID As Integer) As Boolean
        'True means OK
        Dim cmd As SqlCommand
        Dim dtrEagle As SqlDataReader

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)

        Dim selEagle As String = "SELECT ItemID " & _
                               "FROM vItem_Material_Product " & _
                               "WHERE (DisconMaterial=0 OR DisconProduct=0)" & _
                                    " AND ItemID =" & iItemID.ToString
        cmd = New SqlCommand(selEagle, sqlconnection1)

        Try
            sqlconnection1.Open()
            dtrEagle = cmd.ExecuteReader()
            ' The mere presence of a row decides the answer. Returning inside Try still runs
            ' Finally, which closes the connection.
            If dtrEagle.Read() Then Return False Else Return True

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check all Item discontinued"))
            Return False
        Finally
            sqlconnection1.Close()
        End Try
    End Function

#End Region

#Region " Material "

    Public Sub 增材料(ByVal iItemID As Integer, ByVal ORGANIZATION_ID As Integer, _
                       ByVal iLeadTime As Integer, ByVal tMaterialNote As String, _
                       ByVal bDisconMaterial As Boolean, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Add Material")
        ' piMaterialID is set to -1 so that a rejected or failed call never leaves an old id for
        ' the caller.
        piMaterialID = -1
        pbExist = False
        pbSuccess = False

        '輸入正確嗎?
        'ItemID
        If iItemID <= 0 Then
            MessageBox.Show("ItemID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '是否已存在?
        piMaterialID = 取證(eTable.MATERIAL, "", "", iItemID, ORGANIZATION_ID, 0, 0, New Date(2000, 1, 1))

        '已存在
        If piMaterialID >= 0 Then
            ' With NONE or SYSTEM, an existing material counts as success. pbExist is set to True
            ' and piMaterialID keeps the existing id. With ALL or THROW_EX a message is shown and
            ' pbSuccess stays False.
            If ePopMessage = ePOP.NONE Or ePopMessage = ePOP.SYSTEM Then
                pbExist = True
                pbSuccess = True
                Exit Sub
            Else
                MessageBox.Show("ItemID existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        '不存在, add
        piMaterialID = 取下證(eTable.MATERIAL, 0, eGetInteger.LEAD_ID)
        Dim sbSQL As New StringBuilder
        Dim cmd As SqlCommand

        sbSQL.Append("INSERT INTO Material (MaterialID, ItemID, OrganizationID, LeadTime, MaterialNote, DisconMaterial) VALUES ")
        ' Numeric values are embedded as quoted text and converted by SQL Server to the column
        ' types. Only the note is passed as a parameter.
        sbSQL.Append("('" & piMaterialID.ToString & "', ")
        sbSQL.Append("'" & iItemID.ToString & "', ")
        sbSQL.Append("'" & ORGANIZATION_ID.ToString & "', ")
        sbSQL.Append("'" & iLeadTime.ToString & "', ")
        sbSQL.Append("@MaterialNote, ")
        sbSQL.Append("'" & fxBoolToBit(bDisconMaterial) & "')")

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
        cmd = New SqlCommand(sbSQL.ToString, sqlconnection1)
        ' The note is trimmed before storage. Passing Nothing would fail here, before the Try.
        cmd.Parameters.AddWithValue("@MaterialNote", tMaterialNote.Trim)
        Try
            sqlconnection1.Open()
            cmd.ExecuteNonQuery()
            pbSuccess = True

        Catch ex As Exception
            ' On failure the allocated id is discarded by putting piMaterialID back to -1.
            piMaterialID = -1
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX : Throw (ex)
            End Select
            加程式錯誤至文件檔("增材料", ex.Message, False)
        Finally
            sqlconnection1.Close()
        End Try
    End Sub

    Public Sub 改材料(ByVal iMaterialID As Integer, ByVal iItemID As Integer, ByVal ORGANIZATION_ID As Integer, _
                       ByVal iLeadTime As Integer, ByVal tMaterialNote As String, _
                       ByVal bDisconMaterial As Boolean, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Correct Material")
        pbSuccess = False

        '輸入正確嗎?
        If Not (iMaterialID > 0 And iItemID > 0) Then
            MessageBox.Show("MaterialID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '不存在嗎?
        If Not 查存在(eTable.MATERIAL, iMaterialID, "", "", 0, 0, 0, 0, New Date(2000, 1, 1), eExist.LEAD_ID) Then
            MessageBox.Show("MaterialID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Second check: with the id, item and organization together, a True result refuses the
        ' update as a duplicate. These two checks run before any SQL is built.
        If 查存在(eTable.MATERIAL, iMaterialID, "", "", iItemID, ORGANIZATION_ID, 0, 0, New Date(2000, 1, 1), eExist.LEAD_ID) Then
            MessageBox.Show(譯整段句子("Material") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '修改
        Dim sbSQL As New StringBuilder
        Dim cmd As SqlCommand

        ' Every column except the key is overwritten, so callers must pass the current values for
        ' the fields they do not mean to change.
        sbSQL.Append("UPDATE Material" & " SET ")
        sbSQL.Append("ItemID='" & iItemID.ToString & "', ")
        sbSQL.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
        sbSQL.Append("LeadTime='" & iLeadTime.ToString & "', ")
        sbSQL.Append("MaterialNote= @MaterialNote, ")
        sbSQL.Append("DisconMaterial='" & fxBoolToBit(bDisconMaterial) & "' ")
        sbSQL.Append("WHERE MaterialID=" & iMaterialID.ToString)

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
        cmd = New SqlCommand(sbSQL.ToString, sqlconnection1)
        cmd.Parameters.AddWithValue("@MaterialNote", tMaterialNote.Trim)
        Try
            sqlconnection1.Open()
            cmd.ExecuteNonQuery()
            pbSuccess = True

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX : Throw (ex)
            End Select
            加程式錯誤至文件檔("改材料", ex.Message, False)
        Finally
            sqlconnection1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as item deletion. Only zero is rejected, and a material reported in
    ''' use by 查已使用 is never deleted.
    ''' </summary>
    Public Sub 刪材料(ByVal iMaterialID As Integer, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete Material")
        pbSuccess = False

        If iMaterialID = 0 Then
            MessageBox.Show("MaterialID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If 查已使用(eTable.MATERIAL, iMaterialID) = True Then
            MessageBox.Show(譯整段句子("Material") & " is used in other table. Delete is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            selEagle = "DELETE FROM Material WHERE MaterialID=" + iMaterialID.ToString

            Dim cmd As SqlCommand
            Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
            cmd = New SqlCommand(selEagle, sqlconnection1)

            Try
                sqlconnection1.Open()
                cmd.ExecuteNonQuery()
                pbSuccess = True

            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX : Throw (ex)
                End Select
                加程式錯誤至文件檔("刪材料", ex.Message, False)
            Finally
                sqlconnection1.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Finds, through the view, the product of the same item that belongs to the given
    ''' organization. It returns 0 when there is no row, when ProductID is null, or on error, so 0
    ''' never means a real id here.
    ''' </summary>
    Public Function 取材料產品證(ByVal iMaterialID As Integer, ByVal ORGANIZATION_ID As Integer) As Integer
        'Return 0 if not found

        Dim cmd As SqlCommand
        Dim dtrEagle As SqlClient.SqlDataReader

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)

        Dim selEagle As String = "SELECT ProductID " & _
                               "FROM vItem_Material_Product " & _
                               "WHERE MaterialID=" & iMaterialID.ToString & _
                                " AND ProductOrgID=" & ORGANIZATION_ID.ToString
        cmd = New SqlCommand(selEagle, sqlconnection1)

        Try
            sqlconnection1.Open()
            dtrEagle = cmd.ExecuteReader()
            If dtrEagle.Read() Then
                ' A row can exist with a null ProductID, when the material's item has no product
                ' there. That case is mapped to 0 as well.
                If dtrEagle.IsDBNull(0) Then Return 0 Else Return dtrEagle.GetInt32(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Material's Product ID"))
            Return 0
        Finally
            sqlconnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataSet with one table named dtMaterial holding the non-discontinued materials of
    ''' the organization with MaterialID above zero. On error it returns Nothing, which callers must
    ''' check before use.
    ''' </summary>
    Public Function 選材料(ByVal ORGANIZATION_ID As Integer) As DataSet

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)

        Dim sComm As String = "SELECT MaterialID, ItemID, ItemNameNo, LeadTime, MaterialNote " & _
                              "FROM vMaterial_Item " & _
                              "WHERE MaterialID >0" & _
                                " AND DisconMaterial =0" & _
                                " AND OrganizationID =" & ORGANIZATION_ID.ToString

        Dim da As New SqlDataAdapter(sComm, sqlconnection1)

        Dim myDataSet As New DataSet
        Try
            ' Fill opens and closes a closed connection by itself, so the Close in Finally only
            ' covers the error path.
            da.Fill(myDataSet, "dtMaterial")
            Return myDataSet
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Material"))
            Return Nothing
        Finally
            sqlconnection1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True in two cases. The first is when the material passes the PRODUCTCONTENT check
    ''' keyed by MATERIAL_ID. The second is when the product id that 取證_依證 returns for it passes the
    ''' same check keyed by PRODUCT_ID. For example, if material 12 fails the first check but 取證_依證
    ''' gives 30 and product 30 passes, the result is True. A product id of 0 or less gives False.
    ''' </summary>
    Public Function 查材料是產品成分_Progress(ByVal iMaterialID As Integer) As Boolean
        If 查存在(eTable.PRODUCTCONTENT, 0, "", "", iMaterialID, 0, 0, 0, New Date(2000, 1, 1), eExist.MATERIAL_ID) Then
            Return True
        Else
            Dim iProductID As Integer = 取證_依證(eTable.PRODUCTCONTENT, iMaterialID, 0, eGetInteger.PRODUCT_ID)
            If iProductID > 0 Then
                If 查存在(eTable.PRODUCTCONTENT, 0, "", "", iProductID, 0, 0, 0, New Date(2000, 1, 1), eExist.PRODUCT_ID) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
    End Function

#End Region

#Region " Product "
    ''' <summary>
    ''' Mirrors the material insert: validate the item, look for an existing product for the item
    ''' and organization, and otherwise insert under a key from 取下證. piProductID and pbExist carry
    ''' the outcome.
    ''' </summary>
    Public Sub 增產品(ByVal iItemID As Integer, ByVal ORGANIZATION_ID As Integer, _
                       ByVal iProduceTime As Integer, ByVal tProductNote As String, _
                       ByVal bDisconProduct As Boolean, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Add Product")
        piProductID = -1
        pbExist = False
        pbSuccess = False

        '輸入正確嗎?
        'ItemID
        If iItemID <= 0 Then
            MessageBox.Show("ItemID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '是否已存在?
        piProductID = 取證(eTable.PRODUCT, "", "", iItemID, ORGANIZATION_ID, 0, 0, New Date(2000, 1, 1))

        '已存在
        If piProductID >= 0 Then
            ' As with materials, only NONE and SYSTEM accept an existing product as success and
            ' return its id in piProductID.
            If ePopMessage = ePOP.NONE Or ePopMessage = ePOP.SYSTEM Then
                pbExist = True
                pbSuccess = True
                Exit Sub
            Else
                MessageBox.Show("ItemID existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        '不存在, add
        piProductID = 取下證(eTable.PRODUCT, 0, eGetInteger.LEAD_ID)
        Dim sbSQL As New StringBuilder
        Dim cmd As SqlCommand

        ' Numbers and the bit value are quoted text converted by SQL Server, and the trimmed note
        ' goes in as @ProductNote.
        sbSQL.Append("INSERT INTO Product (ProductID, ItemID, OrganizationID, ProduceTime, ProductNote, DisconProduct) VALUES ")
        sbSQL.Append("('" & piProductID.ToString & "', ")
        sbSQL.Append("'" & iItemID.ToString & "', ")
        sbSQL.Append("'" & ORGANIZATION_ID.ToString & "', ")
        sbSQL.Append("'" & iProduceTime.ToString & "', ")
        sbSQL.Append("@ProductNote, ")
        sbSQL.Append("'" & fxBoolToBit(bDisconProduct) & "')")

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
        cmd = New SqlCommand(sbSQL.ToString, sqlconnection1)
        cmd.Parameters.AddWithValue("@ProductNote", tProductNote.Trim)
        Try
            sqlconnection1.Open()
            cmd.ExecuteNonQuery()
            pbSuccess = True

        Catch ex As Exception
            ' Clears the id allocated above, so a failed insert leaves -1.
            piProductID = -1
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX : Throw (ex)
            End Select
            加程式錯誤至文件檔("增產品", ex.Message, False)
        Finally
            sqlconnection1.Close()
        End Try
    End Sub

    Public Sub 改產品(ByVal iProductID As Integer, ByVal iItemID As Integer, ByVal ORGANIZATION_ID As Integer, _
                       ByVal iProduceTime As Integer, ByVal tProductNote As String, _
                       ByVal bDisconProduct As Boolean, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Correct Product")
        pbSuccess = False

        '輸入正確嗎?
        If Not (iProductID > 0 And iItemID > 0) Then
            MessageBox.Show("ProductID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '不存在嗎?
        If Not 查存在(eTable.PRODUCT, iProductID, "", "", 0, 0, 0, 0, New Date(2000, 1, 1), eExist.LEAD_ID) Then
            MessageBox.Show("ProductID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If 查存在(eTable.PRODUCT, iProductID, "", "", iItemID, ORGANIZATION_ID, 0, 0, New Date(2000, 1, 1), eExist.LEAD_ID) Then
            MessageBox.Show(譯整段句子("Product") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '修改
        Dim sbSQL As New StringBuilder
        Dim cmd As SqlCommand

        sbSQL.Append("UPDATE Product" & " SET ")
        sbSQL.Append("ItemID='" & iItemID.ToString & "', ")
        sbSQL.Append("OrganizationID='" & ORGANIZATION_ID.ToString & "', ")
        sbSQL.Append("ProduceTime='" & iProduceTime.ToString & "', ")
        sbSQL.Append("ProductNote= @ProductNote, ")
        sbSQL.Append("DisconProduct='" & fxBoolToBit(bDisconProduct) & "' ")
        sbSQL.Append("WHERE ProductID=" & iProductID.ToString)

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
        cmd = New SqlCommand(sbSQL.ToString, sqlconnection1)
        cmd.Parameters.AddWithValue("@ProductNote", tProductNote.Trim)
        Try
            sqlconnection1.Open()
            cmd.ExecuteNonQuery()
            pbSuccess = True

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX : Throw (ex)
            End Select
            加程式錯誤至文件檔("改產品", ex.Message, False)
        Finally
            sqlconnection1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only a zero id is rejected, and a product that 查已使用 reports as used stays in place with
    ''' pbSuccess False.
    ''' </summary>
    Public Sub 刪產品(ByVal iProductID As Integer, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete Product")
        pbSuccess = False

        If iProductID = 0 Then
            MessageBox.Show("ProductID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If 查已使用(eTable.PRODUCT, iProductID) = True Then
            MessageBox.Show(譯整段句子("Product") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            selEagle = "DELETE FROM Product WHERE ProductID=" + iProductID.ToString

            Dim cmd As SqlCommand
            Dim sqlconnection1 As New SqlConnection(fxGetEagleString)
            cmd = New SqlCommand(selEagle, sqlconnection1)

            Try
                sqlconnection1.Open()
                cmd.ExecuteNonQuery()
                pbSuccess = True

            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX : Throw (ex)
                End Select
                加程式錯誤至文件檔("刪產品", ex.Message, False)
            Finally
                sqlconnection1.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the material lookup. It matches on ProductID and MaterialOrgID and returns 0
    ''' for no row, a null MaterialID or any error.
    ''' </summary>
    Public Function 取產品材料證(ByVal iProductID As Integer, ByVal ORGANIZATION_ID As Integer) As Integer
        'Return 0 if not found

        Dim cmd As SqlCommand
        Dim dtrEagle As SqlClient.SqlDataReader

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)

        Dim selEagle As String = "SELECT MaterialID " & _
                               "FROM vItem_Material_Product " & _
                               "WHERE ProductID=" & iProductID.ToString & _
                                " AND MaterialOrgID=" & ORGANIZATION_ID.ToString
        cmd = New SqlCommand(selEagle, sqlconnection1)

        Try
            sqlconnection1.Open()
            dtrEagle = cmd.ExecuteReader()
            If dtrEagle.Read() Then
                If dtrEagle.IsDBNull(0) Then Return 0 Else Return dtrEagle.GetInt32(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Product's Material ID"))
            Return 0
        Finally
            sqlconnection1.Close()
        End Try
    End Function


    ''' <summary>
    ''' Builds a table named dtProduct from vProduct_Item with the organization's non-discontinued
    ''' products with ProductID above zero. On error it returns Nothing.
    ''' </summary>
    Public Function 選產品(ByVal ORGANIZATION_ID As Integer) As DataSet

        Dim sqlconnection1 As New SqlConnection(fxGetEagleString)

        Dim sComm As String = "SELECT ProductID, ItemID, ItemNameNo, ProduceTime, ProductNote " & _
                              "FROM vProduct_Item " & _
                              "WHERE ProductID >0" & _
                                " AND DisconProduct =0" & _
                                " AND OrganizationID =" & ORGANIZATION_ID.ToString

        Dim da As New SqlDataAdapter(sComm, sqlconnection1)

        Dim myDataSet As New DataSet
        Try
            da.Fill(myDataSet, "dtProduct")
            Return myDataSet
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Product"))
            Return Nothing
        Finally
            sqlconnection1.Close()
        End Try
    End Function

#End Region

End Class
