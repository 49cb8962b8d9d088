Imports System.Reflection
Imports BusinessSuite2

Namespace BusinessSuite2

    ''' <summary>
    ''' The program's windows as it opens them: every form comes up with the controls its designer
    ''' lays out (resources included), the program starts on the MDI container, and a menu opens its
    ''' window once.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class FormTests

        <Fact>
        Public Sub EveryForm_ConstructsWithItsDesignerControls()
            Dim alFailed As New List(Of String)
            Dim iForms As Integer
            For Each t As Type In GetType(mdiBusinessSuite2).Assembly.GetTypes()
                If Not GetType(Form).IsAssignableFrom(t) OrElse t.IsAbstract OrElse t.GetConstructor(Type.EmptyTypes) Is Nothing Then Continue For
                Dim bDesigned As Boolean = t.GetMethod("InitializeComponent", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly) IsNot Nothing
                iForms += 1
                Try
                    Using frm As Form = CType(Activator.CreateInstance(t), Form)
                        If bDesigned AndAlso frm.Controls.Count = 0 Then alFailed.Add(t.Name & ": no controls")
                    End Using
                Catch ex As TargetInvocationException
                    alFailed.Add(t.Name & ": " & ex.InnerException.GetType().Name & " " & ex.InnerException.Message)
                End Try
            Next
            Assert.True(iForms > 100, iForms & " forms")
            Assert.Empty(alFailed)
        End Sub

        <Fact>
        Public Sub Program_StartsOnTheMdiContainer()
            Dim tApp As Type = GetType(mdiBusinessSuite2).Assembly.GetType("BusinessSuite2.My.MyApplication")
            Dim myApp As Object = Activator.CreateInstance(tApp, True)
            tApp.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(myApp, Nothing)
            Dim frmMain = CType(tApp.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(myApp), Form)
            Assert.IsType(Of mdiBusinessSuite2)(frmMain)
            Assert.True(frmMain.IsMdiContainer)
            frmMain.Dispose()
        End Sub

        ''' <summary>Master Data ▸ Shipping Method Editor chosen while its window is open says so and opens no second window.</summary>
        <Fact>
        Public Sub RecordMenu_ChosenAgain_OpensNoSecondWindow()
            Global.VBTests.Forms.FormRun.Eagle()
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using mdi As New mdiBusinessSuite2
                    Dim mit As MenuItem = mdi.Menu.MenuItems.Cast(Of MenuItem).SelectMany(Function(m) m.MenuItems.Cast(Of MenuItem)).First(Function(m) m.Text = "Shipping Method Editor")
                    mit.PerformClick()
                    mit.PerformClick()
                    Application.DoEvents()
                    ' The window in the main window, and none of its own outside it.
                    Dim alShip As List(Of Form) = mdi.MdiChildren.Concat(Application.OpenForms.Cast(Of Form)).Where(Function(f) f.Name = "frmShip").Distinct().ToList()
                    alShip.ForEach(Sub(f) f.Close())
                    Assert.Equal(1, alShip.Count)
                    Assert.True(drv.Messages.Count = 1 AndAlso drv.Messages(0).EndsWith(" already opened"), String.Join(" | ", drv.Messages))
                End Using
            End Using
        End Sub
    End Class
End Namespace
