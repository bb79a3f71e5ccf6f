' Stand-in for the DevExpress grid types that the screen's designer sets up (a commercial suite that no
' registry serves). The screen shows no grid: these only keep the values the designer gives them.
Namespace DevExpress.Utils
    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property WordWrap As WordWrap
    End Class

    Public Class AppearanceObject
        Public Property Font As Font
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
    End Enum
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItemPictureEdit
        Implements System.ComponentModel.ISupportInitialize

        Public Property Name As String
        Public Property SizeMode As DevExpress.XtraEditors.Controls.PictureSizeMode

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class GridColumn
        Public ReadOnly Property AppearanceCell As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property AppearanceHeader As New DevExpress.Utils.AppearanceObject
        Public Property Caption As String
        Public Property ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        Public Property FieldName As String
        Public Property Name As String
        ''' <summary>
        ''' Visible and VisibleIndex are unrelated in this stub, unlike DevExpress, where showing a
        ''' column gives it a visible index and hiding it sets the index to -1.
        ''' </summary>
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
    End Class
End Namespace
