Imports System.Reflection
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: answers the modal dialogs a form opens (MessageBox and dialog forms) from a timer on
''' the form's own thread, and loads the program's global object the way pcMain does.
''' </summary>
Public Class FormHarness
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly mAnswers As New Queue(Of Object)
    Private WithEvents mTimer As New Timer With {.Interval = 50}
    Private ReadOnly mIgnore As New List(Of Form)

    ''' <summary>Each answer is a DialogResult for the next dialog, or an Action(Of Form) that handles it.</summary>
    Public Sub New(ParamArray answers As Object())
        For Each answer In answers
            mAnswers.Enqueue(answer)
        Next
        For Each open As Form In Application.OpenForms
            mIgnore.Add(open)
        Next
        mTimer.Start()
    End Sub

    ''' <summary>Forms that the test shows itself, whose own dialogs are to be answered.</summary>
    Public Sub Ignore(ByVal aForm As Form)
        mIgnore.Add(aForm)
    End Sub

    Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not open.Modal OrElse mIgnore.Contains(open) OrElse Not open.Visible Then Continue For
            Dim textField = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Messages.Add(If(textField IsNot Nothing, CStr(textField.GetValue(open)), open.Name))
            Dim answer As Object = If(mAnswers.Count > 0, mAnswers.Dequeue(), DialogResult.OK)
            If TypeOf answer Is Action(Of Form) Then
                mIgnore.Add(open)
                CType(answer, Action(Of Form))(open)
            Else
                open.DialogResult = CType(answer, DialogResult)
            End If
            Exit For
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        mTimer.Dispose()
    End Sub

    ''' <summary>The global object and data path, as pcMain.LoadGlobal sets them.</summary>
    Public Shared Function LoadGlobal() As obmeVex.BrarimexPassCacheGlobal
        Dim theGlobal = obmeVex.BrarimexPassCacheGlobal.GetBrarimexGlobal(Application.StartupPath & "/PassCacheParms.xml")
        theGlobal.ApplicationXmlDataPath = Application.StartupPath & "\Data\"
        Return theGlobal
    End Function

    ''' <summary>Calls a form's private handler or method by name.</summary>
    Public Shared Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim method = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If args.Length = 0 AndAlso method.GetParameters().Length = 2 Then args = {target, EventArgs.Empty}
        Try
            Return method.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>A form's control by its field name.</summary>
    Public Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Dim info = target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If info IsNot Nothing Then Return CType(info.GetValue(target), T)
        Return CType(target.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase).GetValue(target), T)
    End Function
End Class
