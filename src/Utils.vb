Public Class Utils
    ''' <summary>
    ''' Devolve o numero ou elementos de um ENUM (exemplo: Enum.EnumItemCount(GetType(InovarMais.Logica.Boleto.Boleto.SituacaoDoFicheiro)))
    ''' </summary>
    ''' <param name="e"></param>
    ''' <returns></returns>
    Friend Shared Function EnumItemCount(ByVal e As [Enum]) As Integer
        ' Counts names, so members that share a value are each counted.
        Return [Enum].GetNames(e.GetType).Length
    End Function

    Public Shared Function PositiveDecimalVazio() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim m As String = "Este campo espera um número decimal maior ou igual a zero."
        ' Accepts empty text, 12, 12,5 or ,5 and rejects -1. Typing is limited to comma and
        ' digits, though the pattern also accepts a dot.
        Return GenericValidator("^\d*([,.]\d+)?$", m, ",0-9")
    End Function


    Public Shared Function PositiveIntegerComVazios() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim m As String = "Este campo espera um número inteiro maior ou igual a zero."
        ' With the anchors added in GenericValidator this allows digits only, and an empty field
        ' passes.
        Return GenericValidator("[0-9]*", m, "0-9")
    End Function

    Private Shared Function GenericValidator(regex As String, errorMessage As String, allowedChars As String) As Gizmox.WebGUI.Forms.TextBoxValidation

        ' The pattern goes unescaped into a JavaScript regex literal and is wrapped in ^ and $, so
        ' the whole value must match and a slash in the pattern would end the literal.
        Dim fun = String.Format("String(value).match(/^{0}$/)", regex)

        Return New Gizmox.WebGUI.Forms.TextBoxValidation(fun, errorMessage, allowedChars)
    End Function

    Private Shared Function GenericValidator(regex As String, errorMessage As String) As Gizmox.WebGUI.Forms.TextBoxValidation
        Return GenericValidator(regex, errorMessage, "")
    End Function

    ''' <summary>
    ''' Devolve uma imagem de um byte através da classe Byte. Ver https://support.microsoft.com/en-us/kb/892231
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetWhiteBMP() As System.Drawing.Image
        Dim bi As System.Drawing.Image = New System.Drawing.Bitmap(20, 20, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Using g = System.Drawing.Graphics.FromImage(bi)
            g.FillRectangle(System.Drawing.Brushes.White, 0, 0, 20, 20)
        End Using
        Return bi
    End Function

    Shared Function GetPhysicalWebPath(ByRef myForm As Gizmox.WebGUI.Forms.Control) As String
        Dim myHostingDirectory As String = myForm.Context.Server.MapPath(myForm.Context.HttpContext.Request.ApplicationPath)
        ' Appending a backslash and then collapsing doubles leaves exactly one at the end: C:\site
        ' and C:\site\ both become C:\site\.
        myHostingDirectory &= "\"
        myHostingDirectory = Replace(myHostingDirectory, "\\", "\")
        Return myHostingDirectory
    End Function

    Shared Function GetPhysicalWebPath(ByRef context As System.Web.HttpContext) As String
        Dim myHostingDirectory As String = context.Server.MapPath(context.Request.ApplicationPath)
        myHostingDirectory &= "\"
        myHostingDirectory = Replace(myHostingDirectory, "\\", "\")
        Return myHostingDirectory
    End Function

    Shared Function GetPhysicalPath(ByRef myForm As Gizmox.WebGUI.Forms.Control, myFolder As String, myFilename As String, Optional myCustomRootPath As String = Nothing) As String
        Dim myPath As String
        If myCustomRootPath Is Nothing Then
            Dim myHostingDirectory As String = GetPhysicalWebPath(myForm)
            ' Folder and file name are joined without separators, so the folder must end with a
            ' backslash.
            myPath = myHostingDirectory & myFolder & myFilename

        Else
            ' Here the custom root is a virtual path resolved by MapPath, not a physical one.
            myPath = myForm.Context.Server.MapPath(myCustomRootPath & myFolder & myFilename)
        End If

        Return myPath

    End Function

    ''' <summary>
    ''' Devolve o URL do site (o que está antes do ./Formularios/
    ''' </summary>
    ''' <param name="myContext"></param>
    ''' <returns></returns>
    Public Shared Function GetASPNETBaseURL(ByRef myContext As System.Web.HttpContext) As String
        Dim myRequest As System.Web.HttpRequest = myContext.Request
        Dim myUri = myRequest.Url
        Dim myAppPath As String = myRequest.ApplicationPath
        If Not (myAppPath.EndsWith("/")) Then myAppPath += "/"

        Dim myBaseURL As String = myUri.Scheme & "://" & myUri.Host & ":" & myUri.Port & myAppPath
        Return myBaseURL
    End Function

    ''' <summary>
    ''' Devolve o URL do site (o que está antes do ./Formularios/
    ''' </summary>
    ''' <param name="myForm"></param>
    ''' <returns></returns>
    Public Shared Function GetASPNETBaseURL(ByRef myForm As Gizmox.WebGUI.Forms.Control) As String
        Return GetASPNETBaseURL(myForm.Context.HttpContext)
    End Function

    ''' <summary>
    ''' Cria um único PDF a partir de vários
    ''' </summary>
    ''' <param name="Ctrl">Apenas para lançar erros</param>
    ''' <param name="ListaPDFs">A lista com os vários PDFs</param>
    ''' <returns></returns>
    ''' <remarks>Baseado no exemplo https://forum.pdfsharp.net/viewtopic.php?f=3&t=2450</remarks>
    Public Shared Function JuntarVariosPDFsNumSo(ByVal Ctrl As Gizmox.WebGUI.Forms.Control, ByVal ListaPDFs As List(Of System.IO.Stream)) As Byte()

        Using MainPDDocument As New PdfSharp.Pdf.PdfDocument()
            For Each Pdf As System.IO.Stream In ListaPDFs
                ' Import mode is what lets these pages be added to another document.
                Using PDFOrigem As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(Pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                    For Each Pagina In PDFOrigem.Pages
                        MainPDDocument.AddPage(Pagina)
                    Next
                End Using
                ' Each input stream is disposed here, so callers must not use it afterwards.
                Pdf.Dispose()
            Next

            Using ms As New System.IO.MemoryStream()
                ' False leaves the memory stream open so ToArray can still read it.
                MainPDDocument.Save(ms, False)
                Return ms.ToArray()
            End Using

        End Using

    End Function

    ''' <summary>
    ''' Propoe um novo nome para um item caso esse já exista na lista de itens disponiveis.
    ''' </summary>
    ''' <param name="nome">O nome original</param>
    ''' <param name="nomesExistentes">A lista de nomes existentes.</param>
    ''' <returns>Devolve o nome original caso não exista</returns>
    Public Shared Function PropoeNovoNome(nome As String, nomesExistentes As IEnumerable(Of String)) As String
        Dim res As String = nome
        ' Nothing or an empty list means the name is free as given.
        If nomesExistentes Is Nothing OrElse (Not nomesExistentes.Any()) Then Return res
        If nomesExistentes.Contains(res) Then
            ' Names are compared case-sensitively. With Turma and Turma(1) taken, Turma gives
            ' Turma(2). If every suffix up to 1000 is taken, the original name comes back
            ' unchanged.
            For I = 1 To 1000
                Dim novoNome = nome & "(" & I & ")"
                If Not nomesExistentes.Contains(novoNome) Then
                    res = novoNome
                    Exit For
                End If
            Next
        End If

        Return res
    End Function

End Class
