''' <summary>The parts the screens share.</summary>
Public Class PartesTests
    Inherits Ui

    ''' <summary>
    ''' Dismissing the warning through Aviso is expected to run the action given to W, which sets
    ''' fechou.
    ''' </summary>
    <Fact>
    Public Sub MyMsgRunsTheCallersActions()
        Dim fechou = False, respostas As New List(Of String)
        MyMsg.W("Atenção", Sub() fechou = True)
        Assert.Equal("Atenção", Aviso())
        Assert.True(fechou)
        ' Answering no to the first dialog runs only its no action. The second dialog passes
        ' "param" to its yes action, so the list ends as "não", "param".
        MyMsg.YN("Continuar?", Sub() respostas.Add("sim"), Sub() respostas.Add("não"))
        Responder(False)
        MyMsg.YN("Continuar?", Sub(o) respostas.Add(CStr(o)), "param")
        Responder(True)
        Assert.Equal({"não", "param"}, respostas)
        ' Each button closes and disposes its dialog, so none stays open.
        Assert.Empty(WF.Application.OpenForms.OfType(Of MyYesOrNoMessageBox)())
    End Sub

    <Fact>
    Public Sub UtilsJoinsPdfsAndGivesPathsAndAWhiteBitmap()
        Dim s As New ListarAdicionarDadosExtra()
        Dim manual = IO.File.ReadAllBytes(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Manuais", "caracterizacao.pdf"))
        ' Joining the same manual twice is expected to give two pages; the result is opened in
        ' Import mode only to count them.
        Dim junto = Utils.JuntarVariosPDFsNumSo(s, New List(Of IO.Stream) From {New IO.MemoryStream(manual), New IO.MemoryStream(manual)})
        Using doc = PdfSharp.Pdf.IO.PdfReader.Open(New IO.MemoryStream(junto), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Assert.Equal(2, doc.PageCount)
        End Using
        ' Reading pixel (10, 10) requires the bitmap to be at least 11 pixels on each side.
        Assert.Equal(Drawing.Color.White.ToArgb(), CType(Utils.GetWhiteBMP(), Drawing.Bitmap).GetPixel(10, 10).ToArgb())
        ' Slashes are normalised and trailing separators trimmed, so the comparison holds on
        ' either platform's separator.
        Assert.Equal(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c), Utils.GetPhysicalWebPath(s).Replace("\"c, "/"c).TrimEnd("/"c))
        Assert.Equal("http://localhost:80/", Utils.GetASPNETBaseURL(CType(s, Gizmox.WebGUI.Forms.Control)))
        Assert.Equal("Este campo espera um número decimal maior ou igual a zero.", Utils.PositiveDecimalVazio().ErrorMessage)
    End Sub

    <Fact>
    Public Sub TellsOfficialQuestions()
        Assert.True(PerguntasOficiaisHelper.IsPerguntaOficial("Escalão ASE"))
        ' The expectation shows that official questions are matched with case: a lowercase first
        ' letter is not official.
        Assert.False(PerguntasOficiaisHelper.IsPerguntaOficial("escalão ASE"))
    End Sub
End Class
