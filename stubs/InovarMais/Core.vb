' Stand-in for the maker's core library (InovarMais.Core): the bases of the screens and dialogs, the
' database settings and the small extensions the code calls.
Imports System.Runtime.CompilerServices
Imports Gizmox.WebGUI.Forms

Namespace InovarMais.Core.Shared
    Public Enum BdItem
        BOPT
        Caracterizacao
        General
        Diario
        Relatorios
    End Enum

    Public Enum DownloadContentType
        Pdf
        Word
        Excel
    End Enum
End Namespace

Namespace InovarMais.Core
    Public NotInheritable Class SQL
        ''' <summary>The connection string of that name in the application's config.</summary>
        Public Shared Function GetConnectionString(item As [Shared].BdItem) As String
            Return Settings.ConnectionStrings(item.ToString())
        End Function
    End Class

    ''' <summary>
    ''' The application's settings, read once: System.Web, once a request exists, may swap the
    ''' configuration for the web site's.
    ''' </summary>
    Friend NotInheritable Class Settings
        Friend Shared ReadOnly ConnectionStrings As Dictionary(Of String, String) =
            Configuration.ConfigurationManager.ConnectionStrings.Cast(Of Configuration.ConnectionStringSettings)().
                ToDictionary(Function(c) c.Name, Function(c) c.ConnectionString)
        Friend Shared ReadOnly DownloadFolder As String = Configuration.ConfigurationManager.AppSettings("DownloadFolder")
    End Class

    Public Module StringExtensions
        <Extension>
        Public Function IsIn(value As String, ParamArray candidates As String()) As Boolean
            Return candidates.Contains(value)
        End Function
    End Module
End Namespace

Namespace InovarMais.Core.Extensions
    Public Module Enums
        ''' <summary>The member's Description attribute, else its name.</summary>
        <Extension>
        Public Function GetDescription(value As [Enum]) As String
            Dim field = value.GetType().GetField(value.ToString())
            Dim attr = If(field Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(field, GetType(ComponentModel.DescriptionAttribute)), ComponentModel.DescriptionAttribute))
            Return If(attr Is Nothing, value.ToString(), attr.Description)
        End Function
    End Module
End Namespace

Namespace InovarMais.Core.Extensions.Collections
    Public Module Dictionaries
        <Extension>
        Public Function [Try](Of TKey, TValue)(dictionary As IDictionary(Of TKey, TValue), key As TKey, defaultValue As TValue) As TValue
            Dim value As TValue
            Return If(dictionary IsNot Nothing AndAlso key IsNot Nothing AndAlso dictionary.TryGetValue(key, value), value, defaultValue)
        End Function
    End Module
End Namespace

Namespace InovarMais.Core.Web.Style
    Public NotInheritable Class Styler
        ''' <summary>Re-applies the control's CustomTemplate; the styles are the web's, so nothing changes here.</summary>
        Public Shared Sub ForceApply(control As Control)
        End Sub
    End Class
End Namespace

Namespace InovarMais.Core.Web.Extensions
    Public Module UI
        ''' <summary>Makes the table's columns Key and Value.</summary>
        <Extension>
        Public Sub SetStructure(Of TKey, TValue)(table As DataTable)
            table.Columns.Clear()
            table.Columns.Add("Key", GetType(TKey))
            table.Columns.Add("Value", GetType(TValue))
        End Sub

        <Extension>
        Public Sub SetDataSource(combo As ComboBox, table As DataTable, valueMember As String, displayMember As String)
            combo.DataSource = Nothing
            combo.DisplayMember = displayMember
            combo.ValueMember = valueMember
            combo.DataSource = table
        End Sub

        ''' <summary>True while the event carries no usable value: binding in progress, no value, or the type's default unless allowed.</summary>
        <Extension>
        Public Function SkipSelectedValueChanged(Of T)(combo As ComboBox, allowDefault As Boolean) As Boolean
            Dim value = combo.SelectedValue
            If value Is Nothing OrElse TypeOf value Is DataRowView Then Return True
            Dim typed As T
            Try
                typed = CType(Convert.ChangeType(value, GetType(T)), T)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException
                Return True
            End Try
            Return Not allowDefault AndAlso Equals(typed, Nothing)
        End Function

        ''' <summary>True when the event names no cell of a row: the header row or column.</summary>
        <Extension>
        Public Function SkipCellClick(grid As DataGridView, e As DataGridViewCellEventArgs) As Boolean
            Return e Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= grid.Rows.Count
        End Function
    End Module
End Namespace

Namespace InovarMais.Core.Web
    Friend Module Downloads
        ''' <summary>The web download becomes a file saved under its name in the configured download folder.</summary>
        Friend Sub Save(content As Byte(), fileName As String)
            Dim folder = Settings.DownloadFolder
            If String.IsNullOrEmpty(folder) Then folder = "downloads"
            folder = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder)
            IO.Directory.CreateDirectory(folder)
            IO.File.WriteAllBytes(IO.Path.Combine(folder, fileName), content)
        End Sub

        Friend Function NativePath(path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
    End Module

    Public Class UserControlBase
        Inherits UserControl

        Private _whenDone As Action

        Public Sub SendFile(content As Byte(), fileName As String, contentType As [Shared].DownloadContentType)
            Downloads.Save(content, fileName)
        End Sub

        Public Sub SendFile(path As String, fileName As String, contentType As [Shared].DownloadContentType)
            Downloads.Save(IO.File.ReadAllBytes(Downloads.NativePath(path)), fileName)
        End Sub

        ''' <summary>Runs work; once work has called SetAsyncTaskAsFinished, runs whenDone.</summary>
        Public Sub StartAsyncTask(work As Action, whenDone As Action, timeoutSeconds As Integer, message As String, state As Object)
            _whenDone = whenDone
            work()
        End Sub

        Public Sub SetAsyncTaskAsFinished()
            Dim whenDone = _whenDone
            _whenDone = Nothing
            If whenDone IsNot Nothing Then whenDone()
        End Sub

        ''' <summary>The application's folder, ending in a separator.</summary>
        Public Function GetPhysicalWebPath() As String
            Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        End Function
    End Class

    Public Class FormBase
        Inherits Form
    End Class
End Namespace
