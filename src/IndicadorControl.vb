''' <summary>
''' Holds a caption and a value as strings; each setter stores the string and immediately copies it
''' into its label, so the displayed text always matches the last assignment, and the caption label
''' also gets an Update call.
''' </summary>
Public Class IndicadorControl
    Inherits InovarMais.Core.Web.UserControlBase

    Private _texto As String
    Private _valor As String

    Public Property Texto() As String
        Get
            Return _texto
        End Get
        Set(value As String)
            _texto = value
            SetTexto()
        End Set
    End Property

    Public Property Valor() As String
        Get
            Return _valor
        End Get
        Set(value As String)
            _valor = value
            SetValor()
        End Set
    End Property

    Private Sub SetTexto()
        Me.Label.Text = _texto
        Me.Label.Update()
    End Sub

    Private Sub SetValor()
        Me.lblValor.Text = _valor
    End Sub

End Class
