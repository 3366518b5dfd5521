Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' What the goods-entry receipt tests share: two items in the fresh database, the main window's
''' Entrada buttons, keys as the form receives them and a look at the database afterwards.
''' </summary>
Public Module CupomEntradaApoio

    ''' <summary>Items 1 (code 10001, stock 10) and 2 (code 20002, stock 5), then dSetItem reloaded.</summary>
    Public Sub EntradaCriarItens()
        EntradaExecutar("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, VUentrada, EstoqueAtual) VALUES ('10001', 'Caneta azul', 2.5, 1, 1.2, 10)")
        EntradaExecutar("INSERT INTO Item (CodItem, NomeItem, VUItem, IdUnidade, VUentrada, EstoqueAtual) VALUES ('20002', 'Caderno', 12, 1, 7, 5)")
        PreencherDsetItem()
    End Sub

    ''' <summary>Entrada tab: Novo cupom, and the receipt form it opens.</summary>
    Public Function EntradaNovoCupom() As frmCupomE
        Global.EstoqueCupom.My.MyProject.Forms.frm_Main2.tstNovoCupomE.PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of frmCupomE)().Last()
    End Function

    ''' <summary>Types a code, confirms it with Enter (or Tab), sets the quantity and clicks Salvar Item.</summary>
    Public Sub EntradaLancar(ByVal f As frmCupomE, ByVal codigo As String, ByVal quantidade As Integer, Optional ByVal comTab As Boolean = False)
        f.txtCodItem.Focus()
        f.txtCodItem.Text = codigo
        If comTab Then
            Dim msg As Message = Message.Create(f.txtCodItem.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero)
            f.txtCodItem.PreProcessMessage(msg)
        Else
            EntradaTecla(f.txtCodItem, ChrW(13))
        End If
        f.txtQuantidade.Text = quantidade.ToString()
        f.btnSalvar.PerformClick()
    End Sub

    ''' <summary>A key typed into a text box: its KeyPress event, as the form's handlers receive it.</summary>
    Public Sub EntradaTecla(ByVal c As Control, ByVal tecla As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {New KeyPressEventArgs(tecla)})
    End Sub

    Public Sub EntradaExecutar(ByVal sql As String)
        Using cn As New FbConnection(myConexaoF.ConnectionString)
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>First column of the first row, or Nothing; @id takes id.</summary>
    Public Function EntradaValor(ByVal sql As String, Optional ByVal id As Integer = 0) As Object
        Using cn As New FbConnection(myConexaoF.ConnectionString)
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                If sql.Contains("@id") Then cmd.Parameters.Add("@id", FbDbType.Integer).Value = id
                Dim v As Object = cmd.ExecuteScalar()
                If v Is DBNull.Value Then Return Nothing
                Return v
            End Using
        End Using
    End Function

    Public Function EntradaEstoque(ByVal idItem As Integer) As Integer
        Return CInt(EntradaValor("SELECT EstoqueAtual FROM Item WHERE IdItem=@id", idItem))
    End Function

End Module
