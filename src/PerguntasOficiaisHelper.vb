''' <summary>
''' Answers whether a property name is in a fixed set of question labels, by exact lookup. The set
''' is built once, from the shared field initializer, before the first call to IsPerguntaOficial,
''' and nothing changes it after that.
''' </summary>
Public Class PerguntasOficiaisHelper

    ''' <summary>
    ''' Read only and private, so every call checks the same entries.
    ''' </summary>
    Private Shared ReadOnly _perguntasOficiais As HashSet(Of String) = GetPerguntasOficiais()

    Public Shared Function IsPerguntaOficial(propriedade As String) As Boolean
        ' Uses the default string comparer, so case, accents and spacing must match exactly: "pc"
        ' does not match "PC". Nothing returns False.
        Return _perguntasOficiais.Contains(propriedade)
    End Function

    ''' <summary>
    ''' Each label is its own entry, so "PLNM" and "Portugues lingua não materna" each match only
    ''' themselves. A repeated Add would be ignored, so the set never holds duplicates.
    ''' </summary>
    Private Shared Function GetPerguntasOficiais() As HashSet(Of String)
        Dim c As New HashSet(Of String)
        c.Add("Retenções no ano de escolaridade atual")
        c.Add("Nº de retenções")
        c.Add("Ano de escolaridade das retenções")
        c.Add("Nacionalidade")
        c.Add("Idade 15 Set")
        c.Add("Escalão ASE")
        c.Add("LE(I)")
        c.Add("LE(II)")
        c.Add("LE(III)")
        c.Add("Ensino articulado")
        c.Add("NEE")
        c.Add("Portugues lingua não materna")
        c.Add("Nº de negativas no ano anterior")
        c.Add("Disciplinas com negativa (no secundário, CIF negativa) no ano anterior")
        c.Add("PLNM")
        c.Add("Agregado")
        c.Add("Horas de descanso")
        c.Add("Pequeno-almoço")
        c.Add("Saúde")
        c.Add("Problemas de saúde")
        c.Add("Medicação")
        c.Add("Medicação feita")
        c.Add("Aprendizagem")
        c.Add("Diálogo sobre escola")
        c.Add("PC")
        c.Add("Internet")
        c.Add("Disciplina favorita")
        c.Add("Disciplina difícil")
        c.Add("Insucesso")
        c.Add("Autoavaliação")
        c.Add("Expetativa")
        c.Add("Gosto pelo estudo")
        c.Add("Tempos livres")
        c.Add("Hábitos de estudo")
        c.Add("Local de estudo")
        c.Add("Apoio no estudo")
        c.Add("Profissão")
        c.Add("Info adicional")
        c.Add("Nacionalidade Pai")
        c.Add("Form. Académica do Pai")
        c.Add("Sit. Emprego do Pai")
        c.Add("Idade Pai")
        c.Add("Contacto telefónico Pai")
        c.Add("Email Pai")
        c.Add("Nacionalidade Mãe")
        c.Add("Form. Académica da Mãe")
        c.Add("Sit. Emprego da Mãe")
        c.Add("Idade Mãe")
        c.Add("Contacto telefónico Mãe")
        c.Add("Email Mãe")
        c.Add("Parentesco do Encarregado de Educação")
        c.Add("Nacionalidade Encarregado de Educação")
        c.Add("Form. Académica do Encarregado de Educação")
        c.Add("Sit. Emprego do Encarregado de Educação")
        c.Add("Contacto telefónico Encarregado de Educação")
        c.Add("Email Encarregado de Educação")
        c.Add("Idade Encarregado de Educação")
        Return c
    End Function

End Class
