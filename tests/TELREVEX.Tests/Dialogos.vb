Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the message boxes and modal forms a test passes through, from a background thread, and
''' keeps the texts of the message boxes seen.
''' </summary>
Public Module Dialogos
    Public ReadOnly Mensajes As New List(Of String)
    ''' <summary>Answers for the next message boxes, in order; OK once it is empty.</summary>
    Public ReadOnly Respuestas As New Queue(Of DialogResult)
    ''' <summary>What to do with a modal form of the given type name when it shows.</summary>
    Public ReadOnly Acciones As New Dictionary(Of String, Action(Of Form))
    Private vigilante As Thread
    Private ReadOnly vistos As New HashSet(Of Form)

    Public Sub Iniciar()
        SyncLock Mensajes
            Mensajes.Clear()
            Respuestas.Clear()
            Acciones.Clear()
        End SyncLock
        If vigilante IsNot Nothing Then Return
        vigilante = New Thread(AddressOf Vigilar) With {.IsBackground = True}
        vigilante.Start()
    End Sub

    Private Sub Vigilar()
        Do
            Thread.Sleep(50)
            Try
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If vistos.Contains(f) OrElse Not f.Visible Then Continue For
                    Dim nombre = f.GetType().Name
                    If nombre = "MessageBoxForm" Then
                        vistos.Add(f)
                        Dim campo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        Dim r As DialogResult = DialogResult.OK
                        SyncLock Mensajes
                            Mensajes.Add(CStr(campo.GetValue(f)))
                            If Respuestas.Count > 0 Then r = Respuestas.Dequeue()
                        End SyncLock
                        f.BeginInvoke(Sub() f.DialogResult = r)
                    ElseIf f.Modal AndAlso Acciones.ContainsKey(nombre) Then
                        vistos.Add(f)
                        Dim accion = Acciones(nombre)
                        f.BeginInvoke(Sub() accion(f))
                    End If
                Next
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Sub

    ''' <summary>True when a message box containing the text was seen.</summary>
    Public Function Visto(texto As String) As Boolean
        SyncLock Mensajes
            Return Mensajes.Any(Function(m) m.Contains(texto))
        End SyncLock
    End Function
End Module
