Imports System.Reflection
Imports System.Threading
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' What the tests share: a fresh estoque.fdb beside the runner, the program's own start
''' (frm_Main2.Load) and an answer to every modal box, so that no test blocks on one.
''' </summary>
Public Module Ambiente

    ''' <summary>Texts of the message boxes closed so far (caption: message).</summary>
    Public ReadOnly Mensagens As New List(Of String)

    ''' <summary>
    ''' Called on the form's own thread for each modal form that opens (not message boxes); a test
    ''' sets it to fill in and click the form itself. Unset, the form is closed.
    ''' </summary>
    Public AoAbrirModal As Action(Of Form)

    Private ReadOnly vistos As New HashSet(Of Form)
    Private vigia As Thread

    ''' <summary>
    ''' Puts a fresh copy of the schema's database in the program's folder and starts the program
    ''' as its README does, through frm_Main2's Load.
    ''' </summary>
    Public Sub IniciarPrograma()
        IniciarVigia()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        FbConnection.ClearAllPools()
        Dim pasta As String = Application.StartupPath
        File.Copy(Path.Combine(pasta, "estoque.modelo.fdb"), Path.Combine(pasta, "estoque.fdb"), True)
        File.Delete(Path.Combine(pasta, "ecuConfig.txt"))
        Mensagens.Clear()
        AoAbrirModal = Nothing
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2 = Nothing
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.Show()
        Application.DoEvents()
    End Sub

    Private Sub IniciarVigia()
        If vigia IsNot Nothing Then Return
        vigia = New Thread(AddressOf Vigiar) With {.IsBackground = True}
        vigia.Start()
    End Sub

    Private Sub Vigiar()
        Do
            Thread.Sleep(100)
            Try
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not f.Modal OrElse Not f.Visible OrElse vistos.Contains(f) Then Continue For
                    vistos.Add(f)
                    Dim alvo As Form = f
                    f.BeginInvoke(New MethodInvoker(Sub() Responder(alvo)))
                Next
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Sub Responder(ByVal f As Form)
        If f.GetType().Name = "MessageBoxForm" Then
            Dim campo As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            SyncLock Mensagens
                Mensagens.Add(f.Text & ": " & CStr(campo.GetValue(f)))
            End SyncLock
            f.Close()
        ElseIf AoAbrirModal IsNot Nothing Then
            AoAbrirModal(f)
        Else
            f.Close()
        End If
    End Sub

End Module

''' <summary>
''' Every test class joins this collection, so that they run one at a time and, at the end, the
''' forms close before the runner exits.
''' </summary>
<CollectionDefinition("Programa")>
Public Class Programa
    Implements ICollectionFixture(Of Encerramento)
End Class

Public Class Encerramento
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub
End Class
