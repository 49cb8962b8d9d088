' Decides which menus of this MDI form the logged-in user can see. It combines the module license
' flags and the edition and license values in CONFIG_HASHTABLE, the LOCAL_ADMIN and EXCLUSIVE
' modes, and per-module levels held by clsEagle. sbrMenuManagement fills the shared RIGHT_* levels
' and RIGHT_GLOBAL and builds htAccessMenu. It then calls sbrApplyLicenseRootMenu to show root
' menus, and that method ends by hiding the non-separator children of the managed roots. Next,
' sbrApplyAccessSubMenu shows items, and the final license check overrides the result, so the call
' order decides what stays visible.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any level of 3 or higher also needs EMPLOYEE_ID &gt; 0, so a login with no positive employee
    ''' id gets at most the Query and List root menus from its levels.
    ''' </summary>
    Public Shared EMPLOYEE_ID As Integer ', (the rest are declared in mdiBusinessSuite2.vb and .Declaration.vb)
    '    LOGIN_PERSON_ID As Integer, EXCLUSIVE As Boolean,
    '    LOCAL_ADMIN As Boolean,
    '    RIGHT_PURCHASING As Integer, RIGHT_INVOICING As Integer, RIGHT_INVENTORY As Integer, RIGHT_PRODUCT_SALE As Integer,
    '    RIGHT_FINANCE_TOOL As Integer, RIGHT_CONTACT As Integer,
    '    RIGHT_GLOBAL As Boolean,
    '    CONFIG_HASHTABLE As Hashtable

    Private Sub sbrMenuManagement()
        ' Every pal* level and pbIsGlobal read below comes from this clsEagle instance.
        With clsEagle
            If Not EXCLUSIVE Then
                ' Rights for LOGIN_PERSON_ID are loaded only outside exclusive mode; in exclusive
                ' mode clsEagle keeps whatever it already holds.
                .讀用戶權限(LOGIN_PERSON_ID)
            End If
            ' RIGHT_GLOBAL can be True only when the edition string is exactly "Professional";
            ' there a local admin is always global and anyone else takes pbIsGlobal.
            If CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
                If LOCAL_ADMIN Then
                    RIGHT_GLOBAL = True
                Else
                    RIGHT_GLOBAL = .pbIsGlobal
                End If
            Else
                RIGHT_GLOBAL = False
            End If
            ' A local admin gets the top level 5 for each licensed module and 0 for each
            ' unlicensed one, e.g. Purchasing2Lic True and Contact2Lic False give RIGHT_PURCHASING
            ' = 5 and RIGHT_CONTACT = 0.
            If LOCAL_ADMIN Then
                If CBool(CONFIG_HASHTABLE("Purchasing2Lic")) Then
                    RIGHT_PURCHASING = 5
                Else : RIGHT_PURCHASING = 0
                End If
                If CBool(CONFIG_HASHTABLE("Invoicing2Lic")) Then
                    RIGHT_INVOICING = 5
                Else : RIGHT_INVOICING = 0
                End If
                If CBool(CONFIG_HASHTABLE("Inventory2Lic")) Then
                    RIGHT_INVENTORY = 5
                Else : RIGHT_INVENTORY = 0
                End If
                If CBool(CONFIG_HASHTABLE("ProductSale2Lic")) Then
                    RIGHT_PRODUCT_SALE = 5
                Else : RIGHT_PRODUCT_SALE = 0
                End If
                If CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
                    RIGHT_FINANCE_TOOL = 5
                Else : RIGHT_FINANCE_TOOL = 0
                End If
                If CBool(CONFIG_HASHTABLE("Contact2Lic")) Then
                    RIGHT_CONTACT = 5
                Else : RIGHT_CONTACT = 0
                End If
                ' For a local admin, htAccessMenu is rebuilt only outside exclusive mode, and the
                ' last argument is True when any module is licensed, not RIGHT_GLOBAL; in
                ' exclusive mode sbrApplyAccessSubMenu does not read htAccessMenu.
                If Not EXCLUSIVE Then
                    If CBool(CONFIG_HASHTABLE("Purchasing2Lic")) Or CBool(CONFIG_HASHTABLE("Invoicing2Lic")) Or CBool(CONFIG_HASHTABLE("Inventory2Lic")) Or _
                        CBool(CONFIG_HASHTABLE("ProductSale2Lic")) Or CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Or CBool(CONFIG_HASHTABLE("Contact2Lic")) Then
                        htAccessMenu = .讀至散列表_登入級別菜單(RIGHT_PURCHASING, RIGHT_INVOICING, RIGHT_INVENTORY, RIGHT_PRODUCT_SALE, RIGHT_FINANCE_TOOL, RIGHT_CONTACT, True)
                    Else
                        htAccessMenu = .讀至散列表_登入級別菜單(RIGHT_PURCHASING, RIGHT_INVOICING, RIGHT_INVENTORY, RIGHT_PRODUCT_SALE, RIGHT_FINANCE_TOOL, RIGHT_CONTACT, False)
                    End If
                End If
            Else
                ' For other users a licensed module takes its level from clsEagle, and an
                ' unlicensed one is forced to 0, so the license flag always overrides the granted
                ' level.
                If CBool(CONFIG_HASHTABLE("Purchasing2Lic")) Then
                    RIGHT_PURCHASING = .palPurchasing
                Else : RIGHT_PURCHASING = 0
                End If
                If CBool(CONFIG_HASHTABLE("Invoicing2Lic")) Then
                    RIGHT_INVOICING = .palInvoicing
                Else : RIGHT_INVOICING = 0
                End If
                If CBool(CONFIG_HASHTABLE("Inventory2Lic")) Then
                    RIGHT_INVENTORY = .palInventory
                Else : RIGHT_INVENTORY = 0
                End If
                If CBool(CONFIG_HASHTABLE("ProductSale2Lic")) Then
                    RIGHT_PRODUCT_SALE = .palProductSale
                Else : RIGHT_PRODUCT_SALE = 0
                End If
                If CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
                    RIGHT_FINANCE_TOOL = .palFinanceTool
                Else : RIGHT_FINANCE_TOOL = 0
                End If
                If CBool(CONFIG_HASHTABLE("Contact2Lic")) Then
                    RIGHT_CONTACT = .palContact
                Else : RIGHT_CONTACT = 0
                End If
                ' Unlike the admin branch, the global flag passed here is RIGHT_GLOBAL, which is
                ' False outside the Professional edition.
                htAccessMenu = .讀至散列表_登入級別菜單(RIGHT_PURCHASING, RIGHT_INVOICING, RIGHT_INVENTORY, RIGHT_PRODUCT_SALE, RIGHT_FINANCE_TOOL, RIGHT_CONTACT, RIGHT_GLOBAL)
            End If
        End With
        ' Root menus must be set first, because that pass ends by hiding submenu items; items
        ' shown by the second call would otherwise be hidden again.
        sbrApplyLicenseRootMenu()
        sbrApplyAccessSubMenu()

        ' This runs last and so overrides both passes: with a Trial or Paid license, a
        ' non-exclusive local admin gets Master Data with only mitEmployee visible, and any other
        ' license value hides the working root menus.
        If CStr(CONFIG_HASHTABLE("License")) = "Trial" Or CStr(CONFIG_HASHTABLE("License")) = "Paid" Then
            If LOCAL_ADMIN And Not EXCLUSIVE Then
                rmnMasterData.Visible = True
                ' Every child of Master Data is hidden first, so only mitEmployee is shown,
                ' whatever the earlier passes set.
                For Each mitSubMenu In rmnMasterData.MenuItems
                    mitSubMenu.Visible = False
                Next
                mitEmployee.Visible = True
            End If
        Else
            rmnMasterData.Visible = False
            rmnProcessRecord.Visible = False
            rmnPrint.Visible = False
            rmnSheet.Visible = False
            rmnList.Visible = False
            rmnReprint.Visible = False
            ' Outside Trial and Paid, Administration stays reachable only in exclusive mode.
            rmnAdministration.Visible = EXCLUSIVE
            rmnTool.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Levels are cumulative thresholds per licensed module: 1 shows Query, 2 shows List, and 3 to
    ''' 5 add more roots but need a positive EMPLOYEE_ID. Modules only ever set roots visible, so
    ''' the union across modules wins, e.g. RIGHT_PURCHASING = 4 with EMPLOYEE_ID = 0 shows just
    ''' Query and List.
    ''' </summary>
    Private Sub sbrApplyLicenseRootMenu()
        If CBool(CONFIG_HASHTABLE("Purchasing2Lic")) Then
            ' A local admin only gets Administration here; other roots depend on the later access
            ' and license steps.
            If LOCAL_ADMIN Then
                rmnAdministration.Visible = True
            Else
                With clsEagle
                    If RIGHT_PURCHASING >= 1 Then
                        rmnQuery.Visible = True
                        mlnPurchaseQuery.Visible = True
                    End If
                    If RIGHT_PURCHASING >= 2 Then
                        rmnList.Visible = True
                        mlnPurchaseList.Visible = True
                    End If
                    If (RIGHT_PURCHASING >= 3) And (EMPLOYEE_ID > 0) Then
                        rmnMasterData.Visible = True
                        rmnProcessRecord.Visible = True
                        rmnSheet.Visible = True
                    End If

                    If (RIGHT_PURCHASING >= 4) And (EMPLOYEE_ID > 0) Then
                        rmnReprint.Visible = True
                        rmnTool.Visible = True
                    End If
                    If (RIGHT_PURCHASING >= 5) And (EMPLOYEE_ID > 0) Then
                        rmnAdministration.Visible = True
                    End If
                End With
            End If
        End If
        If CBool(CONFIG_HASHTABLE("Invoicing2Lic")) Then
            If LOCAL_ADMIN Then
                rmnAdministration.Visible = True
            Else
                With clsEagle
                    If RIGHT_INVOICING >= 1 Then
                        rmnQuery.Visible = True
                        mlnSaleQuery.Visible = True
                    End If
                    If RIGHT_INVOICING >= 2 Then
                        rmnList.Visible = True
                        mlnSaleList.Visible = True
                    End If
                    If (RIGHT_INVOICING >= 3) And (EMPLOYEE_ID > 0) Then
                        rmnMasterData.Visible = True
                        rmnProcessRecord.Visible = True
                        rmnSheet.Visible = True
                        ' mlnSale follows RIGHT_PURCHASING, not the invoicing level; the product
                        ' sale block repeats the same test, so both blocks give the same result.
                        If RIGHT_PURCHASING >= 1 Then : mlnSale.Visible = True
                        Else : mlnSale.Visible = False
                        End If
                    End If
                    If (RIGHT_INVOICING >= 4) And (EMPLOYEE_ID > 0) Then
                        rmnReprint.Visible = True
                        rmnTool.Visible = True
                    End If
                    If (RIGHT_INVOICING >= 5) And (EMPLOYEE_ID > 0) Then
                        rmnAdministration.Visible = True
                    End If
                End With
            End If
        End If
        If CBool(CONFIG_HASHTABLE("Inventory2Lic")) Then
            If LOCAL_ADMIN Then
                rmnAdministration.Visible = True
            Else
                With clsEagle
                    If RIGHT_INVENTORY >= 1 Then
                        ' Inventory shows only root menus, with no specific query or list item.
                        rmnQuery.Visible = True
                    End If
                    If RIGHT_INVENTORY >= 2 Then
                        rmnList.Visible = True
                    End If
                    If (RIGHT_INVENTORY >= 3) And (EMPLOYEE_ID > 0) Then
                        rmnMasterData.Visible = True
                        rmnProcessRecord.Visible = True
                    End If
                    If (RIGHT_INVENTORY >= 4) And (EMPLOYEE_ID > 0) Then
                        rmnTool.Visible = True
                    End If
                    If (RIGHT_INVENTORY >= 5) And (EMPLOYEE_ID > 0) Then
                        rmnAdministration.Visible = True
                    End If
                End With
            End If
        End If
        If CBool(CONFIG_HASHTABLE("ProductSale2Lic")) Then
            If LOCAL_ADMIN Then
                rmnAdministration.Visible = True
            Else
                With clsEagle
                    If RIGHT_PRODUCT_SALE >= 1 Then
                        rmnQuery.Visible = True
                        mlnSaleQuery.Visible = True
                    End If
                    If RIGHT_PRODUCT_SALE >= 2 Then
                        rmnList.Visible = True
                        mlnSaleList.Visible = True
                    End If
                    If (RIGHT_PRODUCT_SALE >= 3) And (EMPLOYEE_ID > 0) Then
                        rmnMasterData.Visible = True
                        rmnProcessRecord.Visible = True
                        rmnSheet.Visible = True
                        If RIGHT_PURCHASING >= 1 Then : mlnSale.Visible = True
                        Else : mlnSale.Visible = False
                        End If
                    End If
                    If (RIGHT_PRODUCT_SALE >= 4) And (EMPLOYEE_ID > 0) Then
                        rmnReprint.Visible = True
                        rmnTool.Visible = True
                    End If
                    If (RIGHT_PRODUCT_SALE >= 5) And (EMPLOYEE_ID > 0) Then
                        rmnAdministration.Visible = True
                    End If
                End With
            End If
        End If
        If CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
            If LOCAL_ADMIN Then
                rmnAdministration.Visible = True
            Else
                With clsEagle
                    If RIGHT_FINANCE_TOOL >= 1 Then
                        rmnQuery.Visible = True
                        mlnFinanceToolQuery.Visible = True
                    End If
                    If RIGHT_FINANCE_TOOL >= 2 Then
                        rmnList.Visible = True
                        mlnFinanceToolList.Visible = True
                    End If
                    If (RIGHT_FINANCE_TOOL >= 3) And (EMPLOYEE_ID > 0) Then
                        rmnMasterData.Visible = True
                        rmnProcessRecord.Visible = True
                        rmnPrint.Visible = True
                        ' The finance tool item needs at least level 1 in purchasing, invoicing or
                        ' product sale, e.g. finance 3 with all three at 0 shows Print but hides
                        ' mlnFinanceTool.
                        If (RIGHT_PURCHASING >= 1) Or _
                            (RIGHT_INVOICING >= 1) Or _
                            (RIGHT_PRODUCT_SALE >= 1) Then : mlnFinanceTool.Visible = True
                        Else : mlnFinanceTool.Visible = False
                        End If
                    End If
                    If (RIGHT_FINANCE_TOOL >= 4) And (EMPLOYEE_ID > 0) Then
                        rmnReprint.Visible = True
                        rmnTool.Visible = True
                    End If
                    If (RIGHT_FINANCE_TOOL >= 5) And (EMPLOYEE_ID > 0) Then
                        rmnAdministration.Visible = True
                    End If
                End With
            End If
        End If
        If CBool(CONFIG_HASHTABLE("Contact2Lic")) Then
            If LOCAL_ADMIN Then
                rmnAdministration.Visible = True
            Else
                With clsEagle
                    If RIGHT_CONTACT >= 1 Then
                        rmnQuery.Visible = True
                    End If
                    If RIGHT_CONTACT >= 2 Then
                        rmnList.Visible = True
                    End If
                    If (RIGHT_CONTACT >= 3) And (EMPLOYEE_ID > 0) Then
                        rmnMasterData.Visible = True
                        ' Contact at level 3 opens Master Data and Print but not Process Record or
                        ' Sheet.
                        rmnPrint.Visible = True
                    End If
                    If (RIGHT_CONTACT >= 4) And (EMPLOYEE_ID > 0) Then
                        rmnTool.Visible = True
                    End If
                    If (RIGHT_CONTACT >= 5) And (EMPLOYEE_ID > 0) Then
                        rmnAdministration.Visible = True
                    End If
                End With
            End If
        End If

        ' False keeps the root visibility chosen above but hides each non-separator direct child
        ' of the managed roots, including items such as mlnPurchaseQuery if they sit directly
        ' under a root.
        sbrMenu_AllInvisible(False)
    End Sub

    ''' <summary>
    ''' File, Window, Help and any root whose text starts with "Designer" are never touched; the
    ''' text tests are exact and case-sensitive.
    ''' </summary>
    Private Sub sbrMenu_AllInvisible(ByVal bHideRootMenu As Boolean)
        For Each mitRootMenu In Menu.MenuItems
            If Not mitRootMenu.Text = "File" And Not mitRootMenu.Text = "Window" And Not mitRootMenu.Text = "Help" And Not mitRootMenu.Text.StartsWith("Designer") Then
                ' True hides the root menus and every child, separators included; False leaves
                ' roots and separators alone and hides only the other children.
                If bHideRootMenu Then
                    mitRootMenu.Visible = False
                End If
                For Each mitSubMenu In mitRootMenu.MenuItems
                    If bHideRootMenu Then
                        mitSubMenu.Visible = False
                    Else
                        If Not mitSubMenu.Text = "-" Then
                            mitSubMenu.Visible = False
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' In exclusive mode only mitDatabaseManagement is switched on, and htAccessMenu is ignored.
    ''' </summary>
    Private Sub sbrApplyAccessSubMenu()
        If EXCLUSIVE Then
            mitDatabaseManagement.Visible = True
        Else
            ' Each key of htAccessMenu is passed with its value as a string to
            ' sbrManageMenuByName; Hashtable enumeration has no defined order, so keys arrive in
            ' no fixed sequence.
            For Each sKey In htAccessMenu.Keys
                sbrManageMenuByName(sKey, CStr(htAccessMenu(sKey)))
            Next
        End If
    End Sub

End Class
