' Stands in for the Telerik UI library: the grid's settings objects. Those that only steer the
' library's browser side are held and do nothing here.

Namespace Telerik.Web.UI

    ''' <summary>
    ''' Each enum here holds only the member the page uses; Telerik's have more.
    ''' </summary>
    Public Enum GridPagerMode
        Advanced
    End Enum

    Public Enum GridKnownFunction
        Contains
    End Enum

    Public Enum GridExcelExportFormat
        ExcelML
    End Enum

    Public Enum AnimationType
        OutQuint
    End Enum

    Public Class GridPagerStyle
        Public Property Mode As GridPagerMode
    End Class

    Public Class GridGroupingSettings
        ''' <summary>False makes the column filters ignore case.</summary>
        Public Property CaseSensitive As Boolean = True
    End Class

    Public Class GridSelecting
        Public Property AllowRowSelect As Boolean
    End Class

    Public Class GridResizing
        Public Property AllowResizeToFit As Boolean
        Public Property AllowColumnResize As Boolean
        Public Property AllowRowResize As Boolean
        Public Property ResizeGridOnColumnResize As Boolean
        Public Property ClipCellContentOnResize As Boolean
        Public Property EnableRealTimeResize As Boolean
    End Class

    Public Class GridClientSettings
        Public Enum GridColumnsReorderMethod
            Reorder
        End Enum

        Public Property AllowColumnsReorder As Boolean
        Public Property ReorderColumnsOnClient As Boolean
        Public Property ColumnsReorderMethod As GridColumnsReorderMethod
        Public Property EnableRowHoverStyle As Boolean
        Public ReadOnly Property Selecting As New GridSelecting()
        Public ReadOnly Property Resizing As New GridResizing()
    End Class

    Public Class AnimationSettings
        Public Property Type As AnimationType
        Public Property Duration As Integer
    End Class

    Public Class GridFilterMenu
        Public Property Skin As String
        Public Property EnableTheming As Boolean
        Public ReadOnly Property CollapseAnimation As New AnimationSettings()
    End Class

    Public Class GridExcelSettings
        Public Property Format As GridExcelExportFormat
    End Class

    Public Class GridExportSettings
        Public Property FileName As String
        Public ReadOnly Property Excel As New GridExcelSettings()
        Public Property IgnorePaging As Boolean
        Public Property ExportOnlyData As Boolean
        Public Property OpenInNewWindow As Boolean
        ''' <summary>
        ''' Never read: the export takes each cell's shown text, so format strings still apply,
        ''' where Telerik exports raw values when this is set.
        ''' </summary>
        Public Property SuppressColumnDataFormatStrings As Boolean
    End Class

End Namespace
