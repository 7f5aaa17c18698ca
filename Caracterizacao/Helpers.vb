Imports InovarMais.Core
Imports MySqlConnector

Namespace Helpers

    ''' <summary>
    ''' The five answer types. Files written in different versions name them differently, so each
    ''' type has its names as members sharing one value.
    ''' </summary>
    Public Enum TiposResposta
        ''' <summary>Free text.</summary>
        Valores = 0
        Texto_Generico = 0
        ''' <summary>A number, counted in intervals.</summary>
        Intervalos = 1
        Numericas = 1
        ''' <summary>One option.</summary>
        Opcoes = 2
        Combo = 2
        SimplesEscolha = 2
        UmRadioButton = 2
        EscolhaUnica = 2
        ''' <summary>Several options.</summary>
        OpcoesMultiplasEscolhas = 3
        MultiRespostas = 3
        MultiEscolhaIndividual = 3
        VariosChecks = 3
        Multipla_Escolha = 3
        ''' <summary>A positive number.</summary>
        Numerico = 4
        NumerosDecimaisPositivos = 4
    End Enum

    Public NotInheritable Class Utils

        ''' <summary>Whether the answer is a JSON list, as several options are stored.</summary>
        Public Shared Function EJson(text As String) As Boolean
            If String.IsNullOrWhiteSpace(text) Then Return False
            Dim t = text.Trim()
            If Not (t.StartsWith("[") AndAlso t.EndsWith("]")) Then Return False
            Try
                Return t.FromJson(Of List(Of String))() IsNot Nothing
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The years written grouped: 1, 2, 3 and 5 give "1º-3º, 5º".</summary>
        Public Shared Function GetStringAnosAgrupado(anos As List(Of String)) As String
            Dim numeros = anos.Select(Function(x) x.Trim().TrimEnd("º"c)).
                Where(Function(x) IsNumeric(x)).Select(Function(x) CInt(x)).Distinct().OrderBy(Function(x) x).ToList()
            Dim grupos As New List(Of String)
            Dim i = 0
            While i < numeros.Count
                Dim j = i
                While j + 1 < numeros.Count AndAlso numeros(j + 1) = numeros(j) + 1
                    j += 1
                End While
                grupos.Add(If(j > i, $"{numeros(i)}º-{numeros(j)}º", $"{numeros(i)}º"))
                i = j + 1
            End While
            Return String.Join(", ", grupos)
        End Function

        ''' <summary>A number typed with a comma or a dot; Nothing when the text is no number.</summary>
        Friend Shared Function ParseNumero(text As String) As Double?
            Dim d As Double
            If Double.TryParse(If(text, "").Trim().Replace(","c, "."c), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            Return Nothing
        End Function
    End Class

    ''' <summary>Connections to the questionnaires' database, named in the application's config.</summary>
    Friend NotInheritable Class Db
        Friend Shared Function Open() As MySqlConnection
            Dim cn As New MySqlConnection(SQL.GetConnectionString([Shared].BdItem.Caracterizacao))
            cn.Open()
            Return cn
        End Function

        Friend Shared Function Command(cn As MySqlConnection, sql As String, ParamArray parameters As Object()) As MySqlCommand
            Dim cmd As New MySqlCommand(sql, cn)
            For i = 0 To parameters.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(parameters(i)), parameters(i + 1))
            Next
            Return cmd
        End Function
    End Class

End Namespace
