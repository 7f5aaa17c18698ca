Imports Gizmox.WebGUI.Common.Resources

''' <summary>
''' The application's icons, each named by its member's Description in UIResources.
''' </summary>
Friend NotInheritable Class MyResources
    Friend Shared Function GetIcon(icon As MyResourcesIcons) As IconResourceHandle
        Return New IconResourceHandle(InovarMais.Core.Extensions.Enums.GetDescription(icon))
    End Function
End Class
