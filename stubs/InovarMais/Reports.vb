' Stand-in for the maker's report library (Relatorios.Alunos): the students' questionnaire form (CT1)
' and the class profile report (CT2), drawn with PDFsharp; CT2 also as an RTF document Word opens.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace Relatorios.Alunos

    ''' <summary>Reads Debian's DejaVu fonts: PDFsharp's GDI font path fails under Mono.</summary>
    Friend Class DejaVuFontResolver
        Implements PdfSharp.Fonts.IFontResolver

        Private Const FOLDER As String = "/usr/share/fonts/truetype/dejavu/"

        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
            Return New PdfSharp.Fonts.FontResolverInfo(If(isBold, "DejaVuSans-Bold", "DejaVuSans"))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
            Return System.IO.File.ReadAllBytes(FOLDER & faceName & ".ttf")
        End Function

        Private Shared ReadOnly _lock As New Object

        Friend Shared Sub Install()
            SyncLock _lock
                If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New DejaVuFontResolver()
            End SyncLock
        End Sub
    End Class

    ''' <summary>Writes lines of text down A4 pages, starting a page when one is full.</summary>
    Friend Class PdfWriter
        Private ReadOnly _doc As New PdfDocument()
        Private _gfx As XGraphics
        Private _y As Double
        Private Const MARGIN As Double = 40
        Private ReadOnly _regular As XFont
        Private ReadOnly _bold As XFont

        Public Sub New()
            DejaVuFontResolver.Install()
            _regular = New XFont("DejaVu Sans", 9)
            _bold = New XFont("DejaVu Sans", 10, XFontStyle.Bold)
        End Sub

        Public Sub NewPage()
            If _gfx IsNot Nothing Then _gfx.Dispose()
            _gfx = XGraphics.FromPdfPage(_doc.AddPage())
            _y = MARGIN
        End Sub

        Private Sub Room(height As Double)
            If _gfx Is Nothing OrElse _y + height > _doc.Pages(_doc.PageCount - 1).Height.Point - MARGIN Then NewPage()
        End Sub

        Public Sub Image(bytes As Byte())
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return
            Try
                Using bmp As New Bitmap(New System.IO.MemoryStream(bytes))
                    Image(bmp)
                End Using
            Catch ex As ArgumentException
            End Try
        End Sub

        Public Sub Image(img As Image)
            If img Is Nothing Then Return
            Room(50)
            Using ms As New System.IO.MemoryStream()
                img.Save(ms, Imaging.ImageFormat.Png)
                ms.Position = 0
                Using x = XImage.FromStream(ms)
                    _gfx.DrawImage(x, MARGIN, _y, 40, 40)
                End Using
            End Using
            _y += 46
        End Sub

        Public Sub Line(text As String, Optional bold As Boolean = False, Optional indent As Double = 0)
            Dim font = If(bold, _bold, _regular)
            Room(font.Height + 4)
            _gfx.DrawString(If(text, ""), font, XBrushes.Black, MARGIN + indent, _y + font.Height)
            _y += font.Height + 4
        End Sub

        ''' <summary>A square with its mark, then the option's text.</summary>
        Public Sub OptionBox(text As String, mark As String, indent As Double)
            Room(16)
            _gfx.DrawRectangle(XPens.Black, MARGIN + indent, _y + 2, 10, 10)
            _gfx.DrawString(If(mark, ""), _regular, XBrushes.Black, MARGIN + indent + 1.5, _y + 11)
            _gfx.DrawString(If(text, ""), _regular, XBrushes.Black, MARGIN + indent + 16, _y + 11)
            _y += 16
        End Sub

        ''' <summary>An empty box to write the answer in.</summary>
        Public Sub AnswerBox(indent As Double)
            Room(26)
            _gfx.DrawRectangle(XPens.Black, MARGIN + indent, _y + 2, 300, 20)
            _y += 26
        End Sub

        Public Sub Gap()
            _y += 6
        End Sub

        Public Function ToBytes() As Byte()
            If _gfx Is Nothing Then NewPage()
            _gfx.Dispose()
            Using ms As New System.IO.MemoryStream()
                _doc.Save(ms, False)
                Return ms.ToArray()
            End Using
        End Function
    End Class

End Namespace

Namespace Relatorios.Alunos.RelatorioCaraterizacao

    ''' <summary>One question of one student's form, with the school's heading fields.</summary>
    Public Class Formula
        Public Property Pessoa As String
        Public Property Propriedade As String
        Public Property IdPergunta As String
        Public Property Titulo As String
        Public Property Descricao As String
        Public Property NomeAluno As String
        Public Property NumProcesso As Integer
        Public Property Imagem As Image
        Public Property Agrupamento As String
        Public Property AnoLetivo As String
        Public Property Email As String
        Public Property Fax As String
        Public Property Telefone As String
        Public Property IDRelatorio As String
        Public Property MoradaEscola As String
        Public Property Turma As String
        Public Property Ano As String
        Public Property EsconderQuadradoResposta As Boolean
        Public Property Opcao1 As String
        Public Property Opcao2 As String
        Public Property Opcao3 As String
        Public Property Opcao4 As String
        Public Property Opcao5 As String
        Public Property Opcao6 As String
        Public Property Opcao7 As String
        Public Property Opcao8 As String
        Public Property Opcao9 As String
        Public Property Opcao10 As String
        Public Property Opcao11 As String
        Public Property Opcao12 As String
        Public Property Opcao13 As String
        Public Property Opcao14 As String
        Public Property Opcao15 As String
        Public Property Opcao16 As String
        Public Property Opcao17 As String
        Public Property Opcao18 As String
        Public Property Resposta_Opcao1 As String
        Public Property Resposta_Opcao2 As String
        Public Property Resposta_Opcao3 As String
        Public Property Resposta_Opcao4 As String
        Public Property Resposta_Opcao5 As String
        Public Property Resposta_Opcao6 As String
        Public Property Resposta_Opcao7 As String
        Public Property Resposta_Opcao8 As String
        Public Property Resposta_Opcao9 As String
        Public Property Resposta_Opcao10 As String
        Public Property Resposta_Opcao11 As String
        Public Property Resposta_Opcao12 As String
        Public Property Resposta_Opcao13 As String
        Public Property Resposta_Opcao14 As String
        Public Property Resposta_Opcao15 As String
        Public Property Resposta_Opcao16 As String
        Public Property Resposta_Opcao17 As String
        Public Property Resposta_Opcao18 As String

        ''' <summary>The filled option slots, in order, each with its mark.</summary>
        Friend Function Opcoes() As List(Of Tuple(Of String, String))
            Dim result As New List(Of Tuple(Of String, String))
            For i = 1 To 18
                Dim text = CStr(GetType(Formula).GetProperty("Opcao" & i).GetValue(Me))
                If String.IsNullOrEmpty(text) Then Continue For
                result.Add(Tuple.Create(text, CStr(GetType(Formula).GetProperty("Resposta_Opcao" & i).GetValue(Me))))
            Next
            Return result
        End Function
    End Class

    ''' <summary>The form CT1: the school heading, then each question by section, with the student's name.</summary>
    Public Class Relatorio
        Public Property DataSource As List(Of Formula)

        Public Function ToPDF() As Byte()
            Dim pdf As New PdfWriter()
            pdf.NewPage()
            Dim first = DataSource.FirstOrDefault()
            If first IsNot Nothing Then
                pdf.Image(first.Imagem)
                pdf.Line(first.Agrupamento, True)
                pdf.Line(first.MoradaEscola)
                pdf.Line($"Tel.: {first.Telefone}  Fax: {first.Fax}  Email: {first.Email}")
                pdf.Line($"{first.Titulo} ({first.IDRelatorio}) - Ano letivo {first.AnoLetivo} - {first.Ano}º {first.Turma}", True)
                pdf.Line($"Aluno: {first.NomeAluno}  Nº: {first.NumProcesso}")
                pdf.Gap()
            End If
            Dim seccao As String = Nothing
            For Each f In DataSource
                If f.Pessoa <> seccao Then
                    seccao = f.Pessoa
                    pdf.Gap()
                    pdf.Line(seccao, True)
                End If
                pdf.Line(f.Propriedade, False, 10)
                If Not String.IsNullOrEmpty(f.Descricao) AndAlso f.Descricao <> "Standard" Then pdf.Line("(" & f.Descricao & ")", False, 20)
                Dim opcoes = f.Opcoes()
                For Each o In opcoes
                    If f.EsconderQuadradoResposta Then
                        pdf.Line(o.Item1, False, 20)
                    Else
                        pdf.OptionBox(o.Item1, o.Item2, 20)
                    End If
                Next
                If opcoes.Count = 0 AndAlso Not f.EsconderQuadradoResposta Then pdf.AnswerBox(20)
            Next
            Return pdf.ToBytes()
        End Function
    End Class

End Namespace

Namespace Relatorios.Alunos.RelatorioCaraterizacaoTurmas

    Public Class CategoriaCaraterizacao
        Public Property Titulo As String
        Public Property Opcoes As New List(Of OpcaoCaraterizacao)
        Public Property ExibirTotal As Boolean
        Public Property Total As String
        Public Property Media As Double

        Public Class OpcaoCaraterizacao
            Public Property Designacao As String
            Public Property Valor As String
        End Class
    End Class

    ''' <summary>One section of the class report with its questions.</summary>
    Public Class CaraterizacaoTurmas_DataSource
        Public Property Ordem As Integer
        Public Property Titulo As String
        Public Property Itens As New List(Of CategoriaCaraterizacao)
    End Class

    Public Class AdicionarItemCaraterizacao
        ''' <summary>The sections in report order, leaving out those with no question.</summary>
        Public Function AdicionarItemCaraterizacao(itens As List(Of CaraterizacaoTurmas_DataSource), orientacaoFolha As Boolean) As List(Of CaraterizacaoTurmas_DataSource)
            Return itens.Where(Function(x) x.Itens.Count > 0).OrderBy(Function(x) x.Ordem).ToList()
        End Function
    End Class

    ''' <summary>The class report CT2: heading, then per section each question with its counts.</summary>
    Public Class LayoutReport
        Public Property ImagemCentro As Byte()
        Public Property ImagemRodape As Byte()
        Public Property DadosTitulo As New List(Of titulo)
        Public Property Contatos As New List(Of TodosContatos)
        Public Property Agrupamento As String
        Public Property Morada As String
        Public Property NomeRelatorio As String
        Public Property orientacaoFolha As Boolean
        Public Property Escola As String
        Public Property AnoLetivo As String
        Public Property Ano As String
        Public Property Turma As String

        Public Class titulo
            Public Property localizacao As Char
            Public Property titulo As String
        End Class

        Public Class TodosContatos
            Public Property telefone As String
            Public Property email As String
            Public Property fax As String
        End Class

        ''' <summary>The report's lines: heading first, then the sections.</summary>
        Private Function Linhas(itens As List(Of CaraterizacaoTurmas_DataSource)) As List(Of Tuple(Of String, Integer))
            Dim l As New List(Of Tuple(Of String, Integer))
            l.Add(Tuple.Create(Agrupamento, 0))
            l.Add(Tuple.Create(Morada, 0))
            For Each c In Contatos
                l.Add(Tuple.Create($"Tel.: {c.telefone}  Fax: {c.fax}  Email: {c.email}", 0))
            Next
            For Each t In DadosTitulo
                l.Add(Tuple.Create($"{t.titulo} ({NomeRelatorio})", 0))
            Next
            l.Add(Tuple.Create($"{Escola} - Ano letivo {AnoLetivo} - {Ano}º {Turma}", 0))
            For Each seccao In itens
                l.Add(Tuple.Create(seccao.Titulo, 1))
                For Each q In seccao.Itens
                    l.Add(Tuple.Create(q.Titulo, 2))
                    For Each o In q.Opcoes
                        l.Add(Tuple.Create($"{o.Designacao}: {o.Valor}", 3))
                    Next
                    If q.ExibirTotal Then
                        If q.Total IsNot Nothing Then l.Add(Tuple.Create($"Total: {q.Total}", 3))
                        l.Add(Tuple.Create($"Média: {q.Media:0.##}", 3))
                    End If
                Next
            Next
            Return l
        End Function

        ''' <summary>The report as PDF bytes, or as an RTF document for Word.</summary>
        Public Function LayoutRepor(itens As List(Of CaraterizacaoTurmas_DataSource), report As LayoutReport, toWord As Boolean) As Byte()
            Dim linhas = report.Linhas(itens)
            If toWord Then Return Rtf(linhas)
            Dim pdf As New PdfWriter()
            pdf.NewPage()
            pdf.Image(report.ImagemCentro)
            For Each l In linhas
                pdf.Line(l.Item1, l.Item2 <= 2, l.Item2 * 10)
            Next
            pdf.Image(report.ImagemRodape)
            Return pdf.ToBytes()
        End Function

        Private Shared Function Rtf(linhas As List(Of Tuple(Of String, Integer))) As Byte()
            Dim sb As New Text.StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\fs20" & vbCrLf)
            For Each l In linhas
                sb.Append("\pard\li").Append(l.Item2 * 300).Append(If(l.Item2 <= 2, "\b ", "\b0 "))
                For Each ch In If(l.Item1, "")
                    Select Case ch
                        Case "\"c, "{"c, "}"c
                            sb.Append("\"c).Append(ch)
                        Case Else
                            If AscW(ch) > 127 Then sb.Append("\u").Append(AscW(ch)).Append("?"c) Else sb.Append(ch)
                    End Select
                Next
                sb.Append("\par" & vbCrLf)
            Next
            sb.Append("}")
            Return Text.Encoding.ASCII.GetBytes(sb.ToString())
        End Function
    End Class

End Namespace
