Imports System.Threading
Imports Xunit.Abstractions
Imports Xunit.Sdk

''' <summary>
''' Runs every test step on one UI thread, as the program runs: the default instance Form1 that
''' Optionen and PrintDataView read belongs to the thread that made it.
''' </summary>
Friend Module Ui
    Private Invoker As Control

    Friend Sub Run(ByVal Action As Action)
        If Invoker Is Nothing Then
            Dim Ready As New ManualResetEvent(False)
            Dim UiThread As New Thread(Sub()
                                           Invoker = New Control
                                           Invoker.CreateControl()
                                           Ready.Set()
                                           Application.Run()
                                       End Sub)
            UiThread.IsBackground = True
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
            Ready.WaitOne()
        End If
        Invoker.Invoke(Action)
    End Sub

    ''' <summary>
    ''' The program's main window, shown as the program shows it.
    ''' </summary>
    Friend Function Window() As MicrostationDGN_Info.Form1
        Dim Form As MicrostationDGN_Info.Form1 = MicrostationDGN_Info.My.MyProject.Forms.Form1
        If Not Form.Visible Then
            Form.Show()
            Application.DoEvents()
        End If
        Return Form
    End Function

    ''' <summary>
    ''' Runs Action and closes the modal dialog that it shows; returns the dialog's title, or
    ''' Nothing when none came up.
    ''' </summary>
    Friend Function CloseDialogOf(ByVal Action As Action) As String
        Dim Title As String = Nothing
        Dim Timer As New Windows.Forms.Timer With {.Interval = 500}
        AddHandler Timer.Tick, Sub()
                                   For Each Dialog As Form In Application.OpenForms
                                       If Dialog.Modal Then
                                           Title = Dialog.Text
                                           Timer.Stop()
                                           Dialog.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Timer.Start()
        Action()
        Timer.Dispose()
        Return Title
    End Function
End Module

''' <summary>
''' Runs a class's tests in the order they are written, as its steps build on each other.
''' </summary>
Public Class DeclarationOrder
    Implements ITestCaseOrderer

    Public Function OrderTestCases(Of TTestCase As ITestCase)(ByVal TestCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return TestCases.OrderBy(Function(TestCase) TestCase.TestMethod.Method.ToRuntimeMethod().MetadataToken)
    End Function
End Class
