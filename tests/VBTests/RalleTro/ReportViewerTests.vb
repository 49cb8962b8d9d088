Imports RalleTro
Imports CrystalDecisions.CrystalReports.Engine

Namespace RalleTro

    ''' <summary>
    ''' ReportViewer as the list forms preview a report: the report, header values, translation
    ''' and object settings are set, then CrystalReportSetting prepares it for the viewer.
    ''' </summary>
    <Collection("RalleTro")>
    Public Class ReportViewerTests

        ''' <summary>
        ''' Each test builds a new instance, because the viewer writes its text, suppression and
        ''' logon settings into the report object it is given.
        ''' </summary>
        Private Class lsCustomerTest : Inherits ReportClass
            Public Sub New()
                MyBase.New("Customer Detail", "Customer", "Customer.CustomerName, Customer.CustomerNo")
            End Sub
        End Class

        ''' <summary>
        ''' Finds the parameter field with the given name and returns its first current value as a
        ''' discrete value. Returns Nothing when no field has that name.
        ''' </summary>
        Private Shared Function ParameterValue(ByVal rpvViewer As ReportViewer, ByVal sName As String) As Object
            For Each pfnField As CrystalDecisions.Shared.ParameterField In rpvViewer.ParameterFieldInfo
                If pfnField.ParameterFieldName = sName Then
                    Return CType(pfnField.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value
                End If
            Next
            Return Nothing
        End Function

        <Fact>
        Public Sub Preview_SetsLogonHeaderValuesTextAndObjectSettings()
            Dim rptCustomer As New lsCustomerTest
            Using rpvViewer As New ReportViewer
                With rpvViewer
                    .ServerName = "localhost\NEBULA08"
                    .Database = "Eagle2"
                    .UserID = "sa"
                    .Password = "pw"
                    .ReportName = rptCustomer
                    .Company = "Northwind Traders"
                    .Title = "Customers 2026"
                    ' Language maps report object names to the text they should show.
                    .Language = New Hashtable From {{"txtReportName", "Kundenliste"}}
                    ' Left|Top|Width|Height|font|size|style|colour|alignment|decimals|visible
                    .ReportObjectSetting = New Hashtable From {{"infAddress", "0|0|100|200||0|0|||0|False"}}
                    ' Applies the report source, header parameters, translated text, object
                    ' settings and logon to the report.
                    .CrystalReportSetting()
                    Assert.Same(rptCustomer, .ReportSource)
                    ' Each header field infX gets the parameter pfnX with the value set for X.
                    Assert.Equal("Customers 2026", ParameterValue(rpvViewer, "pfnTitle"))
                    Assert.Equal("Northwind Traders", ParameterValue(rpvViewer, "pfnCompany"))
                End With
            End Using

            ' These checks run after the viewer is disposed, on the report object itself.
            ' infAddress is hidden because the last field of its setting is False. infCompany has
            ' no entry and stays shown.
            Dim objObjects As ReportObjects = rptCustomer.ReportDefinition.ReportObjects
            Assert.Equal("Kundenliste", CType(objObjects("txtReportName"), TextObject).Text)
            Assert.True(objObjects("infAddress").ObjectFormat.EnableSuppress)
            Assert.False(objObjects("infCompany").ObjectFormat.EnableSuppress)
            ' Logon is checked on the first table's connection.
            With rptCustomer.Database.Tables(0).LogOnInfo.ConnectionInfo
                Assert.Equal("localhost\NEBULA08", .ServerName)
                Assert.Equal("Eagle2", .DatabaseName)
                Assert.Equal("sa", .UserID)
            End With
        End Sub

        <Fact>
        Public Sub SecondPreview_PassesTheNewHeaderValuesOnly()
            ' A list form's viewer prepares a report again on each Preview, with the values set then.
            Using rpvViewer As New ReportViewer
                With rpvViewer
                    .ReportName = New lsCustomerTest
                    .Title = "Customers 2025"
                    .CrystalReportSetting()
                    ' A new report and title are given for the second preparation. The parameter
                    ' then holds 2026, not the earlier 2025.
                    .ReportName = New lsCustomerTest
                    .Title = "Customers 2026"
                    .CrystalReportSetting()
                    Assert.Equal("Customers 2026", ParameterValue(rpvViewer, "pfnTitle"))
                End With
            End Using
        End Sub

    End Class

End Namespace
