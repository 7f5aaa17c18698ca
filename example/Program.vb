Imports Caracterizacao
Imports GUICaracterizacao

''' <summary>The host's data: the school, the class, its students (number → name) and the current student.</summary>
Public Class HostData
    Public Property App As AppHelper
    Public Property Turma As TurmaHelper
    Public Property Alunos As Dictionary(Of Integer, String)
    Public Property Aluno As Integer

    Public Shared Function Load() As HostData
        ' host.json is read from the executable's folder. A missing or malformed file throws
        ' before any screen opens.
        Return IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "host.json")).FromJson(Of HostData)()
    End Function
End Class

''' <summary>Opens one screen, named by the first argument, in a window, as the host application would.</summary>
Public Module Program

    <STAThread>
    Public Function Main(args As String()) As Integer
        Dim host = HostData.Load()
        ' Without an argument, "" matches no screen, so the usage line is printed and the program
        ' exits with code 2.
        Dim window = Abrir(If(args.Length > 0, args(0), ""), host)
        If window Is Nothing Then
            Console.Error.WriteLine("Usage: Example.exe configuracao|respostas|consulta|turma")
            Return 2
        End If
        ' This blocks until the window is closed, then Main returns 0.
        System.Windows.Forms.Application.Run(window)
        Return 0
    End Function

    ''' <summary>The screen's window, after the screen's own PopulateForm or Populate.</summary>
    Public Function Abrir(ecra As String, host As HostData) As System.Windows.Forms.Form
        Select Case ecra
            Case "configuracao"
                Dim c As New ListarLinhasConfiguracao()
                ' Each screen is populated before it is put in a window, so Janela sizes the
                ' window from the populated screen.
                c.PopulateForm(host.App)
                Return Janela(c, "Configuração da caracterização")
            Case "respostas"
                Dim c As New ListarAdicionarDadosExtra()
                c.PopulateForm(host.Aluno, host.Alunos, host.Turma, host.App)
                Return Janela(c, "Caracterização do aluno")
            Case "consulta"
                Dim c As New ListarAdicionarDadosExtraConsulta()
                c.PopulateForm(host.Aluno, host.Turma, host.App)
                Return Janela(c, "O meu questionário")
            Case "turma"
                ' This screen is already a form, so it is returned as it is, without Janela.
                Dim f As New JMostraCaraterizacaoTurma()
                f.Populate(host.Alunos, host.Turma, host.App)
                Return f
        End Select
        Return Nothing
    End Function

    Private Function Janela(screen As Gizmox.WebGUI.Forms.Control, title As String) As System.Windows.Forms.Form
        ' The client size is taken from the screen before docking, with the height capped at 700
        ' pixels. A taller screen is cut to 700 before Fill docking sets it to the window's size.
        Dim f As New System.Windows.Forms.Form With {.Text = title, .ClientSize = New Drawing.Size(screen.Width, Math.Min(screen.Height, 700))}
        ' Fill makes the screen follow the window when it is resized.
        screen.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        f.Controls.Add(screen)
        Return f
    End Function
End Module
