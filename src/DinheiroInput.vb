Option Compare Text

Public Class DinheiroInput

    Inherits TextBox

    'VALUES 

    Private nonNumberEntered As Boolean

    Public ReadOnly Property IntValue() As Integer

        Get

            If Me.Text = "" Then Return 0
            Return Integer.Parse(RetiraFormatacao(Me.Text))

        End Get

    End Property

    Public ReadOnly Property DecimalValue() As Decimal

        Get

            ' Parses the shown text with the current culture, so its separators must match the
            ' ones Format used when writing it. Nothing typed yet reads as zero.
            If Me.Text = "" Then Return 0
            Return Decimal.Parse(Me.Text)

        End Get

    End Property

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)

        MyBase.OnMouseClick(e)

        ' Setting the caret past the end puts it at the end, so digits are always added on the
        ' right.
        Me.SelectionStart = Me.Text.Length + 1
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)

        MyBase.OnKeyPress(e)

        ''If key was non-numeric, cancel it
        If (Me.nonNumberEntered = True) Then

            e.Handled = True
            Exit Sub
        End If

        Select Case e.KeyChar
            'se foi digitado backspace
            Case Chr(Keys.Back)
                '' como é feita a retirada:
                '' pega o valor atual do campo texto
                Dim strValor As String = Me.Text

                '' retira a formatação do valor (vírgula, ponto, etc)
                '' e guarda ele em uma string
                Dim retornoStr = RetiraFormatacao(Trim(strValor))

                ''guarda em uma variável temporária a string sem o ultimo caracter
                Dim temp As String = retornoStr.Remove(retornoStr.Length - 1, 1)

                '' converte o valor resultando (em string) para inteiro (long)
                Dim retornoInt As Long = Long.Parse(temp)

                '' divide o valor por 100 (ex. 134 dividido por 100 será 1,34)
                Dim valor As Double = retornoInt / 100

                '' coloca o valor original dentro do campo texto
                '' formatado com 2 casas depois da virgula
                Me.Text = Format(valor, "###,###,##0.00")
                Me.SelectionStart = Me.Text.Length + 1
                '' marca o evento como tratado para não propagá-lo
                e.Handled = True

            ' Enter is left unhandled so it passes through.
            Case Chr(Keys.Return)
                '' se foi digitado Enter não faz nada!

                '' se é um numero
            Case "0" To "9"

                ''guarda o dígito em uma variável temporária
                Dim dig As Char = e.KeyChar

                ''pega o texto digitado e guarda em uma terceira variável
                Dim strValor As String = Me.Text

                Dim strResultado As String

                ' For example, "1,23" plus the digit 4 becomes "1234", which is shown as 12,34.
                strResultado = InsereDigito(dig, Trim(strValor))
                Dim db As Double
                Try
                    ' If the digits go beyond the Long range, ToInt64 throws, the key is swallowed
                    ' and the amount stays as it was.
                    db = Convert.ToInt64(strResultado) / 100
                Catch ex As Exception
                    e.Handled = True
                    Exit Sub

                End Try
                Me.Text = Format(db, "###,###,##0.00")
                Me.SelectionStart = Me.Text.Length + 1
                '' seta o evento final como tratado
                e.Handled = True

            ' Any other character is swallowed and the caret goes back to the end.
            Case Else
                Me.SelectionStart = Me.Text.Length + 1
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' KeyDown runs before KeyPress for the same key, so the flag set here decides whether
    ''' OnKeyPress accepts the character.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)

        MyBase.OnKeyDown(e)

        ' Initialize
        Me.nonNumberEntered = False

        'Is the key a numeric value?

        Select Case e.KeyCode

            'permite ao usuário fazer submit do form caso aperte Enter
            Case Keys.Enter
                Exit Sub

                ' se o usuário apertar Backspace
            Case Keys.Back
                ' Zera o valor caso todo o texto esteja selecionado
                If Me.SelectionLength = Me.Text.Length Then
                    ' Selecting all and pressing Backspace resets the amount to zero, and the flag
                    ' stops OnKeyPress from also removing a digit from "0,00".
                    Me.Text = "0,00"

                    Me.nonNumberEntered = True

                End If

            Case Keys.D0 To Keys.D9

                'clear text if all selected 
                If Me.SelectionLength = Me.Text.Length Then

                    ' Clearing the text here makes the typed digit start a new amount, so "5"
                    ' shows as 0,05.
                    Me.Text = ""

                End If

            Case Keys.NumPad0 To Keys.NumPad9

                'clear text if all selected 
                If Me.SelectionLength = Me.Text.Length Then

                    Me.Text = ""

                End If

            Case Keys.Tab
                Exit Sub

            Case Else

                'Record keypress as nonnumeric so we can block the char from being entered into the SelectedText
                Me.nonNumberEntered = True
                e.Handled = True

        End Select

    End Sub

    Function InsereDigito(ByVal Digito As Char, ByVal strValor As String) As String
        '' pega o valor que já está dentro do campo e retira
        '' qualquer formatação. 
        '' 'R$ 22,00' se tornaria '2200', por exemplo.
        Dim str As String = strValor
        Dim strSource As String = RetiraFormatacao(str)

        ''salva o tamanho total da string
        Dim lenStr As Integer = strSource.Length
        ' utiliza o método padright() da classe string
        ' para adicionar o dígito digitado à direita
        ' da string formatada
        Dim strResult As String = strSource.PadRight(lenStr + 1, Digito)

        ''retorna o valor
        Return strResult

    End Function

    ''' <summary>
    ''' Keeps only the characters that Integer.Parse accepts. Empty input gives an empty string.
    ''' </summary>
    Function RetiraFormatacao(ByVal Valor As String) As String
        ''retira qualquer formatação do valor. ex. transforma
        '''R$ 22,00' para '2200'
        Dim strRetorno As String = ""
        Dim str As String = Valor

        ''para cada dígito da string
        For i As Integer = 0 To str.Length - 1
            Dim c As Char
            Dim n As Integer
            ''guarda o dígito em uma variável temporária do tipo Char
            c = str.Substring(i, 1)
            Try
                ''tenta converter a variável para inteiro
                n = Integer.Parse(c)
                ''caso seja um dígito válido, esta linha vai executar

                strRetorno = strRetorno & c

            Catch ex As Exception
                ''executa caso o dígito não seja um número 
            End Try

        Next
        ''retorna o valor

        Return strRetorno

    End Function

End Class
