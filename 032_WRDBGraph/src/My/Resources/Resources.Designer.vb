Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The part's images, all one blank placeholder.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Every image is one blank placeholder, made here so the part needs no binary resources.
        ''' </summary>
        Private Function Image(ByVal Name As String) As System.Drawing.Bitmap
            Return New System.Drawing.Bitmap(16, 16)
        End Function

        Friend ReadOnly Property CopyHS() As System.Drawing.Bitmap
            Get
                Return Image("CopyHS")
            End Get
        End Property

        Friend ReadOnly Property DeleteFolderHS() As System.Drawing.Bitmap
            Get
                Return Image("DeleteFolderHS")
            End Get
        End Property

        Friend ReadOnly Property DeleteHS() As System.Drawing.Bitmap
            Get
                Return Image("DeleteHS")
            End Get
        End Property

        Friend ReadOnly Property Filter2HS() As System.Drawing.Bitmap
            Get
                Return Image("Filter2HS")
            End Get
        End Property

        Friend ReadOnly Property GoToNextHS() As System.Drawing.Bitmap
            Get
                Return Image("GoToNextHS")
            End Get
        End Property

        Friend ReadOnly Property GoToPrevious() As System.Drawing.Bitmap
            Get
                Return Image("GoToPrevious")
            End Get
        End Property

        Friend ReadOnly Property GoToPreviousMessage() As System.Drawing.Bitmap
            Get
                Return Image("GoToPreviousMessage")
            End Get
        End Property

        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Return Image("Help")
            End Get
        End Property

        Friend ReadOnly Property List_BulletsHS() As System.Drawing.Bitmap
            Get
                Return Image("List_BulletsHS")
            End Get
        End Property

        Friend ReadOnly Property NewDocumentHS() As System.Drawing.Bitmap
            Get
                Return Image("NewDocumentHS")
            End Get
        End Property

        Friend ReadOnly Property NewReportHS() As System.Drawing.Bitmap
            Get
                Return Image("NewReportHS")
            End Get
        End Property

        Friend ReadOnly Property PlayHS() As System.Drawing.Bitmap
            Get
                Return Image("PlayHS")
            End Get
        End Property

        Friend ReadOnly Property PropertiesHS() As System.Drawing.Bitmap
            Get
                Return Image("PropertiesHS")
            End Get
        End Property

        Friend ReadOnly Property TextboxHS() As System.Drawing.Bitmap
            Get
                Return Image("TextboxHS")
            End Get
        End Property

        Friend ReadOnly Property gotonextmsg() As System.Drawing.Bitmap
            Get
                Return Image("gotonextmsg")
            End Get
        End Property

        Friend ReadOnly Property graphgray() As System.Drawing.Bitmap
            Get
                Return Image("graphgray")
            End Get
        End Property

        Friend ReadOnly Property graphhs() As System.Drawing.Bitmap
            Get
                Return Image("graphhs")
            End Get
        End Property

        Friend ReadOnly Property openfolderhs() As System.Drawing.Bitmap
            Get
                Return Image("openfolderhs")
            End Get
        End Property

        Friend ReadOnly Property saveHS() As System.Drawing.Bitmap
            Get
                Return Image("saveHS")
            End Get
        End Property

        Friend ReadOnly Property EditTableHS() As System.Drawing.Bitmap
            Get
                Return Image("EditTableHS")
            End Get
        End Property

        Friend ReadOnly Property CalculatorHS() As System.Drawing.Bitmap
            Get
                Return Image("CalculatorHS")
            End Get
        End Property

        Friend ReadOnly Property ViewThumbnailsHS() As System.Drawing.Bitmap
            Get
                Return Image("ViewThumbnailsHS")
            End Get
        End Property

        Friend ReadOnly Property RulerHS() As System.Drawing.Bitmap
            Get
                Return Image("RulerHS")
            End Get
        End Property

        Friend ReadOnly Property Color_linecolor() As System.Drawing.Bitmap
            Get
                Return Image("Color_linecolor")
            End Get
        End Property

        Friend ReadOnly Property OrgChartHS() As System.Drawing.Bitmap
            Get
                Return Image("OrgChartHS")
            End Get
        End Property

    End Module

End Namespace
