' Stands in for DevExpress.Web.ASPxObjectContainer.ASPxObjectContainer: shows the object at
' ObjectUrl (an image, video, audio, Flash or other embedded object) with plain HTML.
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxObjectContainer

    Public Enum ObjectType
        Auto
        Image
        Flash
        Video
        Audio
    End Enum

    Public Class ASPxObjectContainer
        Inherits ASPxWebControl

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Public Property ObjectUrl As String
            Get
                Return CStr(If(ViewState("ObjectUrl"), ""))
            End Get
            Set(value As String)
                ViewState("ObjectUrl") = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike ObjectUrl, ObjectType and AlternateText are plain properties here, so values set
        ''' in code are lost on postback, whereas DevExpress keeps control properties in view state.
        ''' </summary>
        Public Property ObjectType As ObjectType = ObjectType.Auto
        Public Property AlternateText As String = ""

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            If ObjectUrl = "" Then Return
            Dim url As String = HttpUtility.HtmlAttributeEncode(ResolveClientUrl(ObjectUrl))
            Dim size As String = If(Width.IsEmpty, "", " width=""" & Width.ToString() & """") & If(Height.IsEmpty, "", " height=""" & Height.ToString() & """")
            Dim ext As String = IO.Path.GetExtension(ObjectUrl).ToLowerInvariant()
            Dim t As ObjectType = ObjectType
            If t = ObjectType.Auto Then
                Select Case ext
                    Case ".jpg", ".jpeg", ".gif", ".png", ".bmp" : t = ObjectType.Image
                    Case ".swf" : t = ObjectType.Flash
                    Case ".mp4", ".avi", ".wmv", ".mpg", ".webm" : t = ObjectType.Video
                    Case ".mp3", ".wav", ".wma" : t = ObjectType.Audio
                End Select
            End If
            Select Case t
                Case ObjectType.Image : writer.Write("<img src=""" & url & """" & size & " alt=""" & HttpUtility.HtmlAttributeEncode(AlternateText) & """ />")
                Case ObjectType.Video : writer.Write("<video src=""" & url & """" & size & " controls=""controls""></video>")
                Case ObjectType.Audio : writer.Write("<audio src=""" & url & """ controls=""controls""></audio>")
                Case Else : writer.Write("<object data=""" & url & """" & size & "></object>")
            End Select
        End Sub
    End Class
End Namespace
