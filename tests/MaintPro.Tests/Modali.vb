Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal windows (message boxes, input boxes, file dialogs) that the program opens while a test
''' runs, as a user would, and keeps the text each one showed.
''' </summary>
Public Class Modali
    Implements IDisposable

    Public ReadOnly Testi As New List(Of String)
    ''' <summary>
    ''' What to answer, in order: a DialogResult, a String typed into the box, or an Action(Of Form) that does
    ''' what the user does in the window (it runs inside the timer tick). OK when empty.
    ''' </summary>
    Public ReadOnly Risposte As New Queue(Of Object)
    Private WithEvents Orologio As New Timer With {.Interval = 30}
    ''' <summary>The windows answered and still open, with their answer and the ticks since.</summary>
    Private ReadOnly Risposti As New Dictionary(Of Form, Tuple(Of Object, Integer))

    Public Sub New(ParamArray risposte() As Object)
        For Each r In risposte
            Me.Risposte.Enqueue(r)
        Next
        Orologio.Start()
    End Sub

    Public ReadOnly Property Tutto As String
        Get
            Return String.Join(vbLf, Testi)
        End Get
    End Property

    Private Sub Orologio_Tick(sender As Object, e As EventArgs) Handles Orologio.Tick
        Dim aperte = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
        For Each f In Risposti.Keys.Except(aperte).ToList()
            Risposti.Remove(f)
        Next
        For Each f As Form In aperte
            If Risposti.ContainsKey(f) Then
                ' An answer given while the window was still opening can be lost: it is given again, once a while.
                Dim data = Risposti(f)
                Risposti(f) = Tuple.Create(data.Item1, data.Item2 + 1)
                If TypeOf data.Item1 Is DialogResult AndAlso data.Item2 Mod 20 = 19 Then
                    f.DialogResult = DialogResult.None
                    f.DialogResult = data.Item1
                End If
                Continue For
            End If
            Dim testo As String = f.Text
            For Each campo In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
                If campo.FieldType Is GetType(String) Then testo &= vbLf & CStr(campo.GetValue(f))
            Next
            For Each c As Control In f.Controls
                testo &= vbLf & c.Text
            Next
            Testi.Add(testo)
            Dim risposta As Object = If(Risposte.Count > 0, Risposte.Dequeue(), DialogResult.OK)
            Risposti(f) = Tuple.Create(If(TypeOf risposta Is String AndAlso f.AcceptButton Is Nothing, DialogResult.OK, risposta), 0)
            If TypeOf risposta Is Action(Of Form) Then
                CType(risposta, Action(Of Form))(f)
                Continue For
            End If
            If TypeOf risposta Is String Then
                ' The first box one can type into (a file dialog's file-type list comes before its name box).
                Caselle(f).First(Function(c) Not (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList)).Text = risposta
                If f.AcceptButton IsNot Nothing Then
                    f.AcceptButton.PerformClick()
                    Continue For
                End If
                risposta = DialogResult.OK
            End If
            f.DialogResult = risposta
        Next
    End Sub

    Private Shared Iterator Function Caselle(padre As Control) As IEnumerable(Of Control)
        For Each c As Control In padre.Controls
            If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then Yield c
            For Each figlio In Caselle(c)
                Yield figlio
            Next
        Next
    End Function

    ''' <summary>Lets the program's message loop run until the condition holds, or the time is up.</summary>
    Public Shared Sub Attende(condizione As Func(Of Boolean), Optional millisecondi As Integer = 5000)
        Dim limite = Now.AddMilliseconds(millisecondi)
        Do Until condizione() OrElse Now > limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Orologio.Stop()
        Orologio.Dispose()
    End Sub
End Class
